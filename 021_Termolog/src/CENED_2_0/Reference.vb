' Holds plain data classes that XmlSerializer turns into XML and back: each public property maps
' to an attribute or a child element in the namespace named by XmlType, and no member does more
' than store a value. ombreServiceType pairs an ombreInputType and an ombreOutputType under an
' integer id, and each of those carries an array written as repeated datiMensili elements. Most
' optional input scalars come with a Boolean ...Specified companion that the serializer checks
' before writing, so a value and its flag must be set together. irraggiamentoMensileOutputType
' stands apart, and every one of its attributes is written every time.
Option Strict On
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace CENED_2_0
    
    ''' <summary>
    ''' Every class here carries the same five attributes. Serializable lets runtime formatters copy
    ''' all private fields, Specified flags included. DebuggerStepThrough makes the debugger step
    ''' over these accessors. XmlType places the type in the given XML namespace. This class has no
    ''' Specified companions, so XmlSerializer writes all six attributes on every call, even on a
    ''' fresh instance where mese is 0 and each Double is 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class irraggiamentoMensileOutputType
        
        ''' <summary>
        ''' An Integer starts at 0, and there is no flag to suppress it, so an unassigned instance
        ''' still serializes as mese="0". A reader cannot tell that from a deliberate 0.
        ''' </summary>
        Private meseField As Integer
        
        ''' <summary>
        ''' The five Double fields have no relation enforced between them. Nothing here computes one
        ''' from another or checks ranges, so whatever the caller stores is exactly what gets
        ''' written.
        ''' </summary>
        Private t_a_yField As Double
        
        Private t_t_yField As Double
        
        Private t_a_y2Field As Double
        
        Private t_t_y2Field As Double
        
        Private h_t_yField As Double
        
        ''' <summary>
        ''' When reading XML, the serializer parses this attribute as an xs:int. Text such as 1.5,
        ''' or a number beyond the Int32 range, makes Deserialize throw InvalidOperationException;
        ''' the value is never clamped or rounded.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Doubles are written through XmlConvert, which formats with the invariant culture
        ''' whatever the thread culture is. So 12.5 always appears as 12.5, and NaN or positive
        ''' infinity appear as NaN and INF rather than causing an error.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_a_y() As Double
            Get
                Return Me.t_a_yField
            End Get
            Set
                Me.t_a_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The getter hands back exactly what the setter stored. No conversion, rounding or unit
        ''' change happens between assigning t_t_y and serializing it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_t_y() As Double
            Get
                Return Me.t_t_yField
            End Get
            Set
                Me.t_t_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' t_a_y2 and t_a_y are separate fields, and setting one never updates the other. A caller
        ''' that needs both in the XML must assign both.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_a_y2() As Double
            Get
                Return Me.t_a_y2Field
            End Get
            Set
                Me.t_a_y2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer does not check for missing attributes. If t_t_y2 is absent from the
        ''' incoming XML, the field stays at 0 instead of raising an error, even though this type
        ''' always writes it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_t_y2() As Double
            Get
                Return Me.t_t_y2Field
            End Get
            Set
                Me.t_t_y2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Attribute order carries no meaning in XML. The position of h_t_y among the properties
        ''' therefore puts no constraint on how an incoming document lists its attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property h_t_y() As Double
            Get
                Return Me.h_t_yField
            End Get
            Set
                Me.h_t_yField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Container that nests one input block and one output block under an integer id. The input and
    ''' output properties carry no XML attribute, so XmlSerializer treats them as child elements
    ''' named input and output, typed ombreInputType and ombreOutputType. Only id is written as an
    ''' attribute of the container element itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class ombreServiceType
        
        ''' <summary>
        ''' Nothing by default. If left unassigned, the serialized container has no input child at
        ''' all.
        ''' </summary>
        Private inputField As ombreInputType
        
        ''' <summary>
        ''' Also Nothing until assigned. A container built only to send input can leave this empty,
        ''' and no output element is emitted.
        ''' </summary>
        Private outputField As ombreOutputType
        
        ''' <summary>
        ''' Always written, since it has no Specified companion. An id that was never set serializes
        ''' as 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Returns the stored reference, not a copy. Edits made through the returned ombreInputType
        ''' change this container's input directly, without calling the setter again.
        ''' </summary>
        Public Property input() As ombreInputType
            Get
                Return Me.inputField
            End Get
            Set
                Me.inputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' With default serializer settings, a Nothing value produces neither an empty element nor
        ''' an xsi:nil marker; the output element is simply left out. Reading such XML leaves this
        ''' property Nothing, so callers must check for Nothing before using it.
        ''' </summary>
        Public Property output() As ombreOutputType
            Get
                Return Me.outputField
            End Get
            Set
                Me.outputField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Unlike input and output, id sits on the container element itself. Its parsing follows
        ''' the same xs:int rules as the other Integer attributes, so non-integer text makes
        ''' deserialization fail.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Carries a datiMensili array and a long list of scalar attributes. Apart from nome, codice
    ''' and trasparente, each scalar has a Boolean companion. XmlSerializer writes the attribute
    ''' only when that companion is True, and when reading it sets the companion True for every
    ''' attribute it finds. The pair therefore separates "absent" from "present with zero". For
    ''' example, beta = 0 with betaSpecified True writes beta="0", while betaSpecified False writes
    ''' nothing even if beta holds 30.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class ombreInputType
        
        ''' <summary>
        ''' Nothing until assigned, which serializes as zero datiMensili elements. An assigned array
        ''' writes one element per item, in array order.
        ''' </summary>
        Private datiMensiliField() As ombreMensileInputType
        
        ''' <summary>
        ''' String attributes need no flag: a Nothing value is enough for XmlSerializer to leave the
        ''' attribute out.
        ''' </summary>
        Private nomeField As String
        
        ''' <summary>
        ''' codice follows the same rule as nome. Characters such as &amp; or a quote are escaped by
        ''' the XML writer rather than rejected, so the setter accepts any text.
        ''' </summary>
        Private codiceField As String
        
        ''' <summary>
        ''' trasparente has no companion flag, so it is always written as true or false. An instance
        ''' that was never touched emits trasparente="false".
        ''' </summary>
        Private trasparenteField As Boolean
        
        ''' <summary>
        ''' tipoVetro holds only the value. Whether it appears in the XML is governed by
        ''' tipoVetroFieldSpecified, which the setter of tipoVetro does not touch.
        ''' </summary>
        Private tipoVetroField As Integer
        
        ''' <summary>
        ''' Starts False. So tipoVetro = 2 assigned on its own still serializes with no tipoVetro
        ''' attribute until tipoVetroSpecified is also set True.
        ''' </summary>
        Private tipoVetroFieldSpecified As Boolean
        
        ''' <summary>
        ''' For a Boolean, the companion flag gives three outcomes: flag False writes nothing, and
        ''' flag True writes false or true. Without the flag, false would always be written.
        ''' </summary>
        Private verificaSchermaturaField As Boolean
        
        Private verificaSchermaturaFieldSpecified As Boolean
        
        ''' <summary>
        ''' phi_gradi and phi_primi are two separate Integers with separate flags. Nothing here
        ''' combines them or keeps phi_primi within any range.
        ''' </summary>
        Private phi_gradiField As Integer
        
        Private phi_gradiFieldSpecified As Boolean
        
        ''' <summary>
        ''' Flagging phi_gradi does not flag phi_primi. With only phi_gradiSpecified True, the XML
        ''' carries a phi_gradi attribute and no phi_primi.
        ''' </summary>
        Private phi_primiField As Integer
        
        Private phi_primiFieldSpecified As Boolean
        
        ''' <summary>
        ''' z is an Integer while z_w further down is a Double, so only z rejects fractions. An
        ''' incoming z="2.5" aborts deserialization, while z_w="2.5" reads normally.
        ''' </summary>
        Private zField As Integer
        
        Private zFieldSpecified As Boolean
        
        ''' <summary>
        ''' rifIrraggiamento is stored exactly as given. Nothing in this class looks up or validates
        ''' what the number refers to.
        ''' </summary>
        Private rifIrraggiamentoField As Integer
        
        Private rifIrraggiamentoFieldSpecified As Boolean
        
        ''' <summary>
        ''' beta and gamma are Doubles with their own flags and no enforced range. Once flagged, any
        ''' Double, NaN included, is stored and written.
        ''' </summary>
        Private betaField As Double
        
        Private betaFieldSpecified As Boolean
        
        Private gammaField As Double
        
        Private gammaFieldSpecified As Boolean
        
        ''' <summary>
        ''' a_h, b_h, c_h and alpha_h form a group by name only. Each has its own flag, so a caller
        ''' may specify any subset and the XML will carry just that subset.
        ''' </summary>
        Private a_hField As Double
        
        Private a_hFieldSpecified As Boolean
        
        Private b_hField As Double
        
        Private b_hFieldSpecified As Boolean
        
        Private c_hField As Double
        
        Private c_hFieldSpecified As Boolean
        
        Private alpha_hField As Double
        
        Private alpha_hFieldSpecified As Boolean
        
        ''' <summary>
        ''' a_o, b_o and alpha_o follow the same independent value-and-flag pattern as the _h group.
        ''' No member checks whether its siblings are set.
        ''' </summary>
        Private a_oField As Double
        
        Private a_oFieldSpecified As Boolean
        
        Private b_oField As Double
        
        Private b_oFieldSpecified As Boolean
        
        Private alpha_oField As Double
        
        Private alpha_oFieldSpecified As Boolean
        
        ''' <summary>
        ''' c_f_sx, d_f_sx and beta_f_sx are mirrored by c_f_dx, d_f_dx and beta_f_dx below. The two
        ''' sets are stored independently, so filling one never fills the other.
        ''' </summary>
        Private c_f_sxField As Double
        
        Private c_f_sxFieldSpecified As Boolean
        
        Private d_f_sxField As Double
        
        Private d_f_sxFieldSpecified As Boolean
        
        Private beta_f_sxField As Double
        
        Private beta_f_sxFieldSpecified As Boolean
        
        Private c_f_dxField As Double
        
        Private c_f_dxFieldSpecified As Boolean
        
        Private d_f_dxField As Double
        
        Private d_f_dxFieldSpecified As Boolean
        
        Private beta_f_dxField As Double
        
        Private beta_f_dxFieldSpecified As Boolean
        
        ''' <summary>
        ''' f_h_d, f_o_d, f_f_d and f_s_d are optional here. ombreOutputType has its own f_s_d,
        ''' which is always written. The two are separate fields, and nothing in this file copies
        ''' one into the other.
        ''' </summary>
        Private f_h_dField As Double
        
        Private f_h_dFieldSpecified As Boolean
        
        Private f_o_dField As Double
        
        Private f_o_dFieldSpecified As Boolean
        
        Private f_f_dField As Double
        
        Private f_f_dFieldSpecified As Boolean
        
        Private f_s_dField As Double
        
        Private f_s_dFieldSpecified As Boolean
        
        ''' <summary>
        ''' rifSerramenti, like rifIrraggiamento, is an Integer with a flag. An unflagged value is
        ''' dropped on writing even if it is nonzero.
        ''' </summary>
        Private rifSerramentiField As Integer
        
        Private rifSerramentiFieldSpecified As Boolean
        
        ''' <summary>
        ''' g_n, g_n_sh_b, g_n_sh_d and f_sh_tende are independent Doubles. No product or ratio of
        ''' them is computed in this class.
        ''' </summary>
        Private g_nField As Double
        
        Private g_nFieldSpecified As Boolean
        
        Private g_n_sh_bField As Double
        
        Private g_n_sh_bFieldSpecified As Boolean
        
        Private g_n_sh_dField As Double
        
        Private g_n_sh_dFieldSpecified As Boolean
        
        Private f_sh_tendeField As Double
        
        Private f_sh_tendeFieldSpecified As Boolean
        
        ''' <summary>
        ''' The remaining Doubles, w_h through a_v_dx, repeat the same pattern: each private flag
        ''' alone decides whether its attribute is written.
        ''' </summary>
        Private w_hField As Double
        
        Private w_hFieldSpecified As Boolean
        
        Private w_lField As Double
        
        Private w_lFieldSpecified As Boolean
        
        Private lField As Double
        
        Private lFieldSpecified As Boolean
        
        Private h_bField As Double
        
        Private h_bFieldSpecified As Boolean
        
        Private wField As Double
        
        Private wFieldSpecified As Boolean
        
        Private dField As Double
        
        Private dFieldSpecified As Boolean
        
        Private b_sField As Double
        
        Private b_sFieldSpecified As Boolean
        
        Private b_dField As Double
        
        Private b_dFieldSpecified As Boolean
        
        Private z_wField As Double
        
        Private z_wFieldSpecified As Boolean
        
        Private x_wField As Double
        
        Private x_wFieldSpecified As Boolean
        
        Private a_orField As Double
        
        Private a_orFieldSpecified As Boolean
        
        Private h_orField As Double
        
        Private h_orFieldSpecified As Boolean
        
        Private a_v_sxField As Double
        
        Private a_v_sxFieldSpecified As Boolean
        
        Private a_v_dxField As Double
        
        Private a_v_dxFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElement with the name datiMensili places each array item directly under this element
        ''' as a datiMensili child, with no wrapper element around the list. Ten items give ten
        ''' sibling datiMensili elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As ombreMensileInputType()
            Get
                ' Hands out the array itself. Replacing an item through the returned array changes
                ' this object without going through the setter.
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Stored as is. Since there is no length or format check, an empty or very long name
        ''' passes straight into the XML.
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set
                Me.codiceField = value
            End Set
        End Property
        
        ''' <summary>
        ''' trasparente is an xs:boolean attribute. On reading, it accepts true, false, 1 or 0; on
        ''' writing, it always produces the words true or false.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property trasparente() As Boolean
            Get
                Return Me.trasparenteField
            End Get
            Set
                Me.trasparenteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer links this property to tipoVetroSpecified purely by name: the property
        ''' name plus the word Specified. Renaming either one breaks the link without any compile
        ''' error, and the attribute would then always be written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVetro() As Integer
            Get
                Return Me.tipoVetroField
            End Get
            Set
                Me.tipoVetroField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer still reads and sets it
        ''' through the naming link described above.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoVetroSpecified() As Boolean
            Get
                Return Me.tipoVetroFieldSpecified
            End Get
            Set
                ' Setting False after a value has been read drops that attribute on the next
                ' serialization but does not clear the stored value. The tipoVetro getter still
                ' returns it.
                Me.tipoVetroFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property verificaSchermatura() As Boolean
            Get
                Return Me.verificaSchermaturaField
            End Get
            Set
                Me.verificaSchermaturaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After XML is read, this flag is True only if the verificaSchermatura attribute was
        ''' present. Checking it is the only way to tell an explicit false from no value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property verificaSchermaturaSpecified() As Boolean
            Get
                Return Me.verificaSchermaturaFieldSpecified
            End Get
            Set
                Me.verificaSchermaturaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Worked case: phi_gradi = 45 with phi_gradiSpecified True, plus phi_primi = 30 with its
        ''' flag left False, serializes to phi_gradi="45" alone. The 30 stays in memory only.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_gradi() As Integer
            Get
                Return Me.phi_gradiField
            End Get
            Set
                Me.phi_gradiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_gradiSpecified() As Boolean
            Get
                Return Me.phi_gradiFieldSpecified
            End Get
            Set
                Me.phi_gradiFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' phi_primi is parsed as xs:int, so leading or trailing spaces are tolerated by the reader
        ''' but a decimal part is not.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_primi() As Integer
            Get
                Return Me.phi_primiField
            End Get
            Set
                Me.phi_primiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_primiSpecified() As Boolean
            Get
                Return Me.phi_primiFieldSpecified
            End Get
            Set
                Me.phi_primiFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The setter accepts negative and zero values alike. Only the flag, not the value, decides
        ''' whether z is emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property z() As Integer
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Whatever the reading side does with this number lies outside this class. Here it is just
        ''' an Integer round-tripped through the attribute of the same name.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifIrraggiamento() As Integer
            Get
                Return Me.rifIrraggiamentoField
            End Get
            Set
                Me.rifIrraggiamentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifIrraggiamentoSpecified() As Boolean
            Get
                Return Me.rifIrraggiamentoFieldSpecified
            End Get
            Set
                Me.rifIrraggiamentoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' beta is written only through its flag. Deserializing XML that contains beta sets both
        ''' the value and betaSpecified, so re-serializing that object writes beta back out
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta() As Double
            Get
                Return Me.betaField
            End Get
            Set
                Me.betaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property betaSpecified() As Boolean
            Get
                Return Me.betaFieldSpecified
            End Get
            Set
                Me.betaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' gamma behaves like beta but is fully independent: specifying beta does not cause gamma
        ''' to be written, and vice versa.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property gamma() As Double
            Get
                Return Me.gammaField
            End Get
            Set
                Me.gammaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gammaSpecified() As Boolean
            Get
                Return Me.gammaFieldSpecified
            End Get
            Set
                Me.gammaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' a_h = 0 matters to the serializer only through the flag. With a_hSpecified True it
        ''' writes a_h="0"; with the flag False it writes nothing, and a reader sees a_h left at 0
        ''' but a_hSpecified False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_h() As Double
            Get
                Return Me.a_hField
            End Get
            Set
                Me.a_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_hSpecified() As Boolean
            Get
                Return Me.a_hFieldSpecified
            End Get
            Set
                Me.a_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property b_h() As Double
            Get
                Return Me.b_hField
            End Get
            Set
                Me.b_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property b_hSpecified() As Boolean
            Get
                Return Me.b_hFieldSpecified
            End Get
            Set
                Me.b_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property c_h() As Double
            Get
                Return Me.c_hField
            End Get
            Set
                Me.c_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property c_hSpecified() As Boolean
            Get
                Return Me.c_hFieldSpecified
            End Get
            Set
                Me.c_hFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' alpha_h is a Double like its group. Writing NaN here with the flag True yields the text
        ''' NaN, which XmlConvert also accepts when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property alpha_h() As Double
            Get
                Return Me.alpha_hField
            End Get
            Set
                Me.alpha_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property alpha_hSpecified() As Boolean
            Get
                Return Me.alpha_hFieldSpecified
            End Get
            Set
                Me.alpha_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_o() As Double
            Get
                Return Me.a_oField
            End Get
            Set
                Me.a_oField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_oSpecified() As Boolean
            Get
                Return Me.a_oFieldSpecified
            End Get
            Set
                Me.a_oFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property b_o() As Double
            Get
                Return Me.b_oField
            End Get
            Set
                Me.b_oField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property b_oSpecified() As Boolean
            Get
                Return Me.b_oFieldSpecified
            End Get
            Set
                Me.b_oFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property alpha_o() As Double
            Get
                Return Me.alpha_oField
            End Get
            Set
                Me.alpha_oField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property alpha_oSpecified() As Boolean
            Get
                Return Me.alpha_oFieldSpecified
            End Get
            Set
                Me.alpha_oFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The sx set is written only member by member. If c_f_sx is flagged but d_f_sx is not, the
        ''' XML shows the first and omits the second, and no error is raised.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property c_f_sx() As Double
            Get
                Return Me.c_f_sxField
            End Get
            Set
                Me.c_f_sxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property c_f_sxSpecified() As Boolean
            Get
                Return Me.c_f_sxFieldSpecified
            End Get
            Set
                Me.c_f_sxFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property d_f_sx() As Double
            Get
                Return Me.d_f_sxField
            End Get
            Set
                Me.d_f_sxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property d_f_sxSpecified() As Boolean
            Get
                Return Me.d_f_sxFieldSpecified
            End Get
            Set
                Me.d_f_sxFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_f_sx() As Double
            Get
                Return Me.beta_f_sxField
            End Get
            Set
                Me.beta_f_sxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beta_f_sxSpecified() As Boolean
            Get
                Return Me.beta_f_sxFieldSpecified
            End Get
            Set
                Me.beta_f_sxFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The dx set uses its own flags, so copying values from the sx set without also copying
        ''' the Specified flags leaves the dx attributes out of the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property c_f_dx() As Double
            Get
                Return Me.c_f_dxField
            End Get
            Set
                Me.c_f_dxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property c_f_dxSpecified() As Boolean
            Get
                Return Me.c_f_dxFieldSpecified
            End Get
            Set
                Me.c_f_dxFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property d_f_dx() As Double
            Get
                Return Me.d_f_dxField
            End Get
            Set
                Me.d_f_dxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property d_f_dxSpecified() As Boolean
            Get
                Return Me.d_f_dxFieldSpecified
            End Get
            Set
                Me.d_f_dxFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_f_dx() As Double
            Get
                Return Me.beta_f_dxField
            End Get
            Set
                Me.beta_f_dxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beta_f_dxSpecified() As Boolean
            Get
                Return Me.beta_f_dxFieldSpecified
            End Get
            Set
                Me.beta_f_dxFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' f_h_d opens the _d group. Like every flagged member here, its getter returns the stored
        ''' value even when the flag is False, so readers should check f_h_dSpecified first.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_h_d() As Double
            Get
                Return Me.f_h_dField
            End Get
            Set
                Me.f_h_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_h_dSpecified() As Boolean
            Get
                Return Me.f_h_dFieldSpecified
            End Get
            Set
                Me.f_h_dFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_o_d() As Double
            Get
                Return Me.f_o_dField
            End Get
            Set
                Me.f_o_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_o_dSpecified() As Boolean
            Get
                Return Me.f_o_dFieldSpecified
            End Get
            Set
                Me.f_o_dFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_f_d() As Double
            Get
                Return Me.f_f_dField
            End Get
            Set
                Me.f_f_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_f_dSpecified() As Boolean
            Get
                Return Me.f_f_dFieldSpecified
            End Get
            Set
                Me.f_f_dFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' This optional f_s_d shares its attribute name with the always-written f_s_d of
        ''' ombreOutputType. The two live on different types, so setting one has no effect on the
        ''' other.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_s_d() As Double
            Get
                Return Me.f_s_dField
            End Get
            Set
                Me.f_s_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_s_dSpecified() As Boolean
            Get
                Return Me.f_s_dFieldSpecified
            End Get
            Set
                Me.f_s_dFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' rifSerramenti follows the Integer parsing rules. A value like 7.0 in incoming XML fails,
        ''' even though it is numerically whole.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifSerramenti() As Integer
            Get
                Return Me.rifSerramentiField
            End Get
            Set
                Me.rifSerramentiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifSerramentiSpecified() As Boolean
            Get
                Return Me.rifSerramentiFieldSpecified
            End Get
            Set
                Me.rifSerramentiFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_n() As Double
            Get
                Return Me.g_nField
            End Get
            Set
                Me.g_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_nSpecified() As Boolean
            Get
                Return Me.g_nFieldSpecified
            End Get
            Set
                Me.g_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_n_sh_b() As Double
            Get
                Return Me.g_n_sh_bField
            End Get
            Set
                Me.g_n_sh_bField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_n_sh_bSpecified() As Boolean
            Get
                Return Me.g_n_sh_bFieldSpecified
            End Get
            Set
                Me.g_n_sh_bFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_n_sh_d() As Double
            Get
                Return Me.g_n_sh_dField
            End Get
            Set
                Me.g_n_sh_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_n_sh_dSpecified() As Boolean
            Get
                Return Me.g_n_sh_dFieldSpecified
            End Get
            Set
                Me.g_n_sh_dFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' f_sh_tende is stored without checks. A caller combining it with g_n_sh_b or g_n_sh_d
        ''' must compute any relation itself, since nothing here does.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_sh_tende() As Double
            Get
                Return Me.f_sh_tendeField
            End Get
            Set
                Me.f_sh_tendeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_sh_tendeSpecified() As Boolean
            Get
                Return Me.f_sh_tendeFieldSpecified
            End Get
            Set
                Me.f_sh_tendeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_h() As Double
            Get
                Return Me.w_hField
            End Get
            Set
                Me.w_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property w_hSpecified() As Boolean
            Get
                Return Me.w_hFieldSpecified
            End Get
            Set
                Me.w_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_l() As Double
            Get
                Return Me.w_lField
            End Get
            Set
                Me.w_lField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property w_lSpecified() As Boolean
            Get
                Return Me.w_lFieldSpecified
            End Get
            Set
                Me.w_lFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The property named l is one letter long, so code elsewhere reaches it as obj.l. Its
        ''' companion is lSpecified, following the same name-plus-Specified rule.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property l() As Double
            Get
                Return Me.lField
            End Get
            Set
                Me.lField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property lSpecified() As Boolean
            Get
                Return Me.lFieldSpecified
            End Get
            Set
                Me.lFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property h_b() As Double
            Get
                Return Me.h_bField
            End Get
            Set
                Me.h_bField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property h_bSpecified() As Boolean
            Get
                Return Me.h_bFieldSpecified
            End Get
            Set
                Me.h_bFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w() As Double
            Get
                Return Me.wField
            End Get
            Set
                Me.wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wSpecified() As Boolean
            Get
                Return Me.wFieldSpecified
            End Get
            Set
                Me.wFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' d is a Double attribute with the usual flag. It is unrelated to the _d suffix of members
        ''' such as f_h_d, which are separate properties.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property d() As Double
            Get
                Return Me.dField
            End Get
            Set
                Me.dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property dSpecified() As Boolean
            Get
                Return Me.dFieldSpecified
            End Get
            Set
                Me.dFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property b_s() As Double
            Get
                Return Me.b_sField
            End Get
            Set
                Me.b_sField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property b_sSpecified() As Boolean
            Get
                Return Me.b_sFieldSpecified
            End Get
            Set
                Me.b_sFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property b_d() As Double
            Get
                Return Me.b_dField
            End Get
            Set
                Me.b_dField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property b_dSpecified() As Boolean
            Get
                Return Me.b_dFieldSpecified
            End Get
            Set
                Me.b_dFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property z_w() As Double
            Get
                Return Me.z_wField
            End Get
            Set
                Me.z_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property z_wSpecified() As Boolean
            Get
                Return Me.z_wFieldSpecified
            End Get
            Set
                Me.z_wFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property x_w() As Double
            Get
                Return Me.x_wField
            End Get
            Set
                Me.x_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property x_wSpecified() As Boolean
            Get
                Return Me.x_wFieldSpecified
            End Get
            Set
                Me.x_wFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' a_or and h_or are independent Doubles with separate flags. Any subset of the two may be
        ''' written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_or() As Double
            Get
                Return Me.a_orField
            End Get
            Set
                Me.a_orField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_orSpecified() As Boolean
            Get
                Return Me.a_orFieldSpecified
            End Get
            Set
                Me.a_orFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property h_or() As Double
            Get
                Return Me.h_orField
            End Get
            Set
                Me.h_orField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property h_orSpecified() As Boolean
            Get
                Return Me.h_orFieldSpecified
            End Get
            Set
                Me.h_orFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_v_sx() As Double
            Get
                Return Me.a_v_sxField
            End Get
            Set
                Me.a_v_sxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_v_sxSpecified() As Boolean
            Get
                Return Me.a_v_sxFieldSpecified
            End Get
            Set
                Me.a_v_sxFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' a_v_dx closes the list, mirroring a_v_sx. Each keeps its own flag, so the pair can be
        ''' emitted one-sided.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_v_dx() As Double
            Get
                Return Me.a_v_dxField
            End Get
            Set
                Me.a_v_dxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_v_dxSpecified() As Boolean
            Get
                ' As with every flag here, this getter reports only whether a_v_dx will be
                ' written. It says nothing about whether the stored Double is 0.
                Return Me.a_v_dxFieldSpecified
            End Get
            Set
                Me.a_v_dxFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' One entry of the datiMensili array of ombreInputType. mese is always written; every other
    ''' attribute has its own flag. So one entry can carry, say, only tipoAlbedo and f_h, while
    ''' another carries all twelve optional values.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class ombreMensileInputType
        
        ''' <summary>
        ''' No flag, so it is always written. Nothing here checks that entries in one array have
        ''' distinct or ordered mese values, so duplicates are kept as given.
        ''' </summary>
        Private meseField As Integer
        
        Private tipoAlbedoField As Integer
        
        Private tipoAlbedoFieldSpecified As Boolean
        
        ''' <summary>
        ''' These t_ names match attributes of irraggiamentoMensileOutputType, but here they are
        ''' optional. The two types share no code, so filling one does not fill the other.
        ''' </summary>
        Private t_a_yField As Double
        
        Private t_a_yFieldSpecified As Boolean
        
        Private t_a_y2Field As Double
        
        Private t_a_y2FieldSpecified As Boolean
        
        Private t_t_yField As Double
        
        Private t_t_yFieldSpecified As Boolean
        
        Private t_t_y2Field As Double
        
        Private t_t_y2FieldSpecified As Boolean
        
        ''' <summary>
        ''' f_h through f_b are optional Doubles stored per entry. They are independent of the
        ''' f_h_d-style values on the parent ombreInputType.
        ''' </summary>
        Private f_hField As Double
        
        Private f_hFieldSpecified As Boolean
        
        Private f_oField As Double
        
        Private f_oFieldSpecified As Boolean
        
        Private f_fField As Double
        
        Private f_fFieldSpecified As Boolean
        
        Private f_sField As Double
        
        Private f_sFieldSpecified As Boolean
        
        Private f_shdField As Double
        
        Private f_shdFieldSpecified As Boolean
        
        Private f_glField As Double
        
        Private f_glFieldSpecified As Boolean
        
        Private f_bField As Double
        
        Private f_bFieldSpecified As Boolean
        
        ''' <summary>
        ''' Because mese has no flag, XML lacking this attribute still deserializes, leaving mese at
        ''' 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = value
            End Set
        End Property
        
        ''' <summary>
        ''' tipoAlbedo is an Integer written only when tipoAlbedoSpecified is True. A fractional
        ''' value in incoming XML aborts deserialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoAlbedo() As Integer
            Get
                Return Me.tipoAlbedoField
            End Get
            Set
                Me.tipoAlbedoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoAlbedoSpecified() As Boolean
            Get
                Return Me.tipoAlbedoFieldSpecified
            End Get
            Set
                Me.tipoAlbedoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' In this type t_a_y needs its flag set to appear. The same attribute in
        ''' irraggiamentoMensileOutputType is unconditional.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_a_y() As Double
            Get
                Return Me.t_a_yField
            End Get
            Set
                Me.t_a_yField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property t_a_ySpecified() As Boolean
            Get
                Return Me.t_a_yFieldSpecified
            End Get
            Set
                Me.t_a_yFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_a_y2() As Double
            Get
                Return Me.t_a_y2Field
            End Get
            Set
                Me.t_a_y2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property t_a_y2Specified() As Boolean
            Get
                Return Me.t_a_y2FieldSpecified
            End Get
            Set
                Me.t_a_y2FieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_t_y() As Double
            Get
                Return Me.t_t_yField
            End Get
            Set
                Me.t_t_yField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property t_t_ySpecified() As Boolean
            Get
                Return Me.t_t_yFieldSpecified
            End Get
            Set
                Me.t_t_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Assigning t_t_y2 does not flag t_t_y or any other member. Each of the four t_ values
        ''' must be flagged on its own.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_t_y2() As Double
            Get
                Return Me.t_t_y2Field
            End Get
            Set
                Me.t_t_y2Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property t_t_y2Specified() As Boolean
            Get
                Return Me.t_t_y2FieldSpecified
            End Get
            Set
                Me.t_t_y2FieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_h() As Double
            Get
                Return Me.f_hField
            End Get
            Set
                Me.f_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_hSpecified() As Boolean
            Get
                Return Me.f_hFieldSpecified
            End Get
            Set
                Me.f_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_o() As Double
            Get
                Return Me.f_oField
            End Get
            Set
                Me.f_oField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_oSpecified() As Boolean
            Get
                Return Me.f_oFieldSpecified
            End Get
            Set
                Me.f_oFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_f() As Double
            Get
                Return Me.f_fField
            End Get
            Set
                Me.f_fField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_fSpecified() As Boolean
            Get
                Return Me.f_fFieldSpecified
            End Get
            Set
                Me.f_fFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_s() As Double
            Get
                Return Me.f_sField
            End Get
            Set
                Me.f_sField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_sSpecified() As Boolean
            Get
                Return Me.f_sFieldSpecified
            End Get
            Set
                Me.f_sFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' f_shd, f_gl and f_b follow the same rule. Setting only the Double leaves the XML without
        ''' that attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_shd() As Double
            Get
                Return Me.f_shdField
            End Get
            Set
                Me.f_shdField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_shdSpecified() As Boolean
            Get
                Return Me.f_shdFieldSpecified
            End Get
            Set
                Me.f_shdFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_gl() As Double
            Get
                Return Me.f_glField
            End Get
            Set
                Me.f_glField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_glSpecified() As Boolean
            Get
                Return Me.f_glFieldSpecified
            End Get
            Set
                Me.f_glFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_b() As Double
            Get
                Return Me.f_bField
            End Get
            Set
                Me.f_bField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_bSpecified() As Boolean
            Get
                ' When reading, this flag becomes True only if f_b appeared on the datiMensili
                ' element that produced this entry.
                Return Me.f_bFieldSpecified
            End Get
            Set
                Me.f_bFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Result block of ombreServiceType: a datiMensili array typed ombreMensileOutputType plus one
    ''' required f_s_d attribute. It uses the same element name as the array in ombreInputType, but
    ''' the item type differs, so the two arrays cannot be assigned to each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute()>  _
    <System.Diagnostics.DebuggerStepThroughAttribute()>  _
    <System.ComponentModel.DesignerCategoryAttribute("code")>  _
    <System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class ombreOutputType
        
        ''' <summary>
        ''' Nothing until assigned. A Nothing array serializes as no datiMensili children.
        ''' </summary>
        Private datiMensiliField() As ombreMensileOutputType
        
        ''' <summary>
        ''' No companion flag, so f_s_d is always written, as 0 when it has never been set.
        ''' </summary>
        Private f_s_dField As Double
        
        ''' <summary>
        ''' Same flattening as the input side: each item becomes its own datiMensili child directly
        ''' under the output element.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As ombreMensileOutputType()
            Get
                ' Returns the live array. Writes into its items through this reference are seen by
                ' later serialization of this object.
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Without a Specified companion, this output value cannot be left out. A reply whose XML
        ''' lacks f_s_d reads back as 0, indistinguishable from a computed 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_s_d() As Double
            Get
                Return Me.f_s_dField
            End Get
            Set
                Me.f_s_dField = value
            End Set
        End Property
    End Class
    
End Namespace
