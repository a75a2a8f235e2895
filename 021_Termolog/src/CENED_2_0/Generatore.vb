' Declares XML-serializable data classes in the datiCalcolo namespace, which XmlSerializer maps to
' and from XML. Four classes extend generatoreType and three extend gruppoGeneratoriType. Each one
' only adds private backing fields behind plain get/set properties, with no checks or computation.
' Optional value-typed attributes come in pairs: the value property, and an XmlIgnore'd property
' with the same name plus Specified. XmlSerializer reads that flag before writing the attribute
' and sets it to True when it reads one, so a caller must set both for a value to reach the XML.
' Reference-typed members without XmlAttribute become child elements and are left out while
' Nothing.
Imports System.Xml.Serialization

Namespace CENED_2_0
''' <summary>
''' Extends generatoreType with fifteen Double attributes, each paired with its own Specified flag,
''' so any subset may be present in the XML. The class attributes tag it as tool-produced, allow
''' field-wise binary serialization, make the debugger step over its accessors, open it as code
''' rather than in a designer, and put the type in the datiCalcolo XML namespace that every class
''' here shares.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class generatoreCaldaieRendimentiType
    Inherits generatoreType

    ''' <summary>
    ''' Backing value for phi_h_gn_out_n_i. A Double starts at 0.0, which cannot be told apart from
    ''' a real zero, so whether the attribute exists is kept in the flag below instead.
    ''' </summary>
    Private phi_h_gn_out_n_iField As Double

    ''' <summary>
    ''' False on construction; it becomes True only when a caller sets it or XmlSerializer reads the
    ''' attribute. While False, the value above is dropped on writing, even if non-zero.
    ''' </summary>
    Private phi_h_gn_out_n_iFieldSpecified As Boolean

    Private phi_h_gn_out_intField As Double

    Private phi_h_gn_out_intFieldSpecified As Boolean

    Private phi_w_gn_out_intField As Double

    Private phi_w_gn_out_intFieldSpecified As Boolean

    Private fi_gn_ls_sField As Double

    Private fi_gn_ls_sFieldSpecified As Boolean

    Private f_cgn_lim_min_iField As Double

    Private f_cgn_lim_min_iFieldSpecified As Boolean

    Private f_cgn_lim_max_iField As Double

    Private f_cgn_lim_max_iFieldSpecified As Boolean

    Private eta_gn_nField As Double

    Private eta_gn_nFieldSpecified As Boolean

    Private eta_gn_n_addField As Double

    Private eta_gn_n_addFieldSpecified As Boolean

    Private teta_gn_test_n_addField As Double

    Private teta_gn_test_n_addFieldSpecified As Boolean

    Private eta_gn_iField As Double

    Private eta_gn_iFieldSpecified As Boolean

    Private eta_gn_i_addField As Double

    Private eta_gn_i_addFieldSpecified As Boolean

    Private teta_gn_test_i_addField As Double

    Private teta_gn_test_i_addFieldSpecified As Boolean

    Private w_gn_aux_nField As Double

    Private w_gn_aux_nFieldSpecified As Boolean

    Private w_gn_aux_iField As Double

    Private w_gn_aux_iFieldSpecified As Boolean

    Private w_gn_aux_offField As Double

    Private w_gn_aux_offFieldSpecified As Boolean

    ''' <summary>
    ''' Written as the XML attribute phi_h_gn_out_n_i in invariant number format, so 12.5 appears as
    ''' "12.5" whatever the machine culture. Setting this property leaves the Specified flag
    ''' untouched.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_h_gn_out_n_i() As Double
        Get
            ' Returns the stored number regardless of the flag, so a reader must check
            ' phi_h_gn_out_n_iSpecified to know whether 0.0 came from the XML.
            Return Me.phi_h_gn_out_n_iField
        End Get
        Set(ByVal value As Double)
            Me.phi_h_gn_out_n_iField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the document. XmlSerializer pairs it with
    ''' phi_h_gn_out_n_i purely by the Specified name suffix, so renaming either side breaks the
    ''' pairing. Example: value 12.5 with the flag False writes no attribute, and reading that XML
    ''' back gives 0.0 and False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_h_gn_out_n_iSpecified() As Boolean
        Get
            Return Me.phi_h_gn_out_n_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_h_gn_out_n_iFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Follows the same pair rule as phi_h_gn_out_n_i, with phi_h_gn_out_intSpecified as its gate.
    ''' Attribute text that is not a valid number makes deserialization of the whole document fail
    ''' rather than leaving 0.0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_h_gn_out_int() As Double
        Get
            Return Me.phi_h_gn_out_intField
        End Get
        Set(ByVal value As Double)
            Me.phi_h_gn_out_intField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_h_gn_out_intSpecified() As Boolean
        Get
            Return Me.phi_h_gn_out_intFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_h_gn_out_intFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of phi_h_gn_out_int: each has its own flag, so either can be written without the
    ''' other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_w_gn_out_int() As Double
        Get
            Return Me.phi_w_gn_out_intField
        End Get
        Set(ByVal value As Double)
            Me.phi_w_gn_out_intField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_w_gn_out_intSpecified() As Boolean
        Get
            Return Me.phi_w_gn_out_intFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_w_gn_out_intFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Any Double round-trips, including negatives, NaN and infinities, which are written as "NaN",
    ''' "INF" and "-INF"; nothing here limits the range.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fi_gn_ls_s() As Double
        Get
            Return Me.fi_gn_ls_sField
        End Get
        Set(ByVal value As Double)
            Me.fi_gn_ls_sField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fi_gn_ls_sSpecified() As Boolean
        Get
            Return Me.fi_gn_ls_sFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.fi_gn_ls_sFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class relates f_cgn_lim_min_i to f_cgn_lim_max_i; a minimum above the
    ''' maximum is stored and written as given.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property f_cgn_lim_min_i() As Double
        Get
            Return Me.f_cgn_lim_min_iField
        End Get
        Set(ByVal value As Double)
            Me.f_cgn_lim_min_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property f_cgn_lim_min_iSpecified() As Boolean
        Get
            Return Me.f_cgn_lim_min_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.f_cgn_lim_min_iFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Gated by f_cgn_lim_max_iSpecified alone, so one limit can appear while the other is absent.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property f_cgn_lim_max_i() As Double
        Get
            Return Me.f_cgn_lim_max_iField
        End Get
        Set(ByVal value As Double)
            Me.f_cgn_lim_max_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property f_cgn_lim_max_iSpecified() As Boolean
        Get
            Return Me.f_cgn_lim_max_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.f_cgn_lim_max_iFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Plain Double attribute gated by eta_gn_nSpecified; the value is stored exactly as assigned,
    ''' with no scaling or rounding here.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_gn_n() As Double
        Get
            Return Me.eta_gn_nField
        End Get
        Set(ByVal value As Double)
            Me.eta_gn_nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_gn_nSpecified() As Boolean
        Get
            Return Me.eta_gn_nFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_gn_nFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' eta_gn_n_add and teta_gn_test_n_add carry separate flags and nothing in this class keeps
    ''' them together, so one can be written without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_gn_n_add() As Double
        Get
            Return Me.eta_gn_n_addField
        End Get
        Set(ByVal value As Double)
            Me.eta_gn_n_addField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_gn_n_addSpecified() As Boolean
        Get
            Return Me.eta_gn_n_addFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_gn_n_addFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property teta_gn_test_n_add() As Double
        Get
            Return Me.teta_gn_test_n_addField
        End Get
        Set(ByVal value As Double)
            Me.teta_gn_test_n_addField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property teta_gn_test_n_addSpecified() As Boolean
        Get
            Return Me.teta_gn_test_n_addFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.teta_gn_test_n_addFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The _i group below mirrors the _n group above: three attributes with three independent
    ''' flags.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_gn_i() As Double
        Get
            Return Me.eta_gn_iField
        End Get
        Set(ByVal value As Double)
            Me.eta_gn_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_gn_iSpecified() As Boolean
        Get
            Return Me.eta_gn_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_gn_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_gn_i_add() As Double
        Get
            Return Me.eta_gn_i_addField
        End Get
        Set(ByVal value As Double)
            Me.eta_gn_i_addField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_gn_i_addSpecified() As Boolean
        Get
            Return Me.eta_gn_i_addFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_gn_i_addFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property teta_gn_test_i_add() As Double
        Get
            Return Me.teta_gn_test_i_addField
        End Get
        Set(ByVal value As Double)
            Me.teta_gn_test_i_addField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property teta_gn_test_i_addSpecified() As Boolean
        Get
            Return Me.teta_gn_test_i_addFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.teta_gn_test_i_addFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' w_gn_aux_n, w_gn_aux_i and w_gn_aux_off each have their own flag, so a document can carry
    ''' any combination of the three.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_n() As Double
        Get
            Return Me.w_gn_aux_nField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_nSpecified() As Boolean
        Get
            Return Me.w_gn_aux_nFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_nFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Named w_gn_aux_i here but w_gn_aux_int in generatoreBiomassaType, so an attribute written
    ''' for one class is not picked up by the other class's property.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_i() As Double
        Get
            Return Me.w_gn_aux_iField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_iSpecified() As Boolean
        Get
            Return Me.w_gn_aux_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_off() As Double
        Get
            Return Me.w_gn_aux_offField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_offField = value
        End Set
    End Property

    ''' <summary>
    ''' The Serializable attribute makes binary serialization copy every private field here, flags
    ''' included, so a value and its flag travel together outside XML too.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_offSpecified() As Boolean
        Get
            Return Me.w_gn_aux_offFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_offFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Extends generatoreType with four optional Double attributes, each gated by its own Specified
''' flag under the same rules as in generatoreCaldaieRendimentiType.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class generatoreBiomassaType
    Inherits generatoreType

    ''' <summary>
    ''' Backing value for w_gn_aux_n: 0.0 until assigned or read, and meaningful only together with
    ''' the flag below.
    ''' </summary>
    Private w_gn_aux_nField As Double

    Private w_gn_aux_nFieldSpecified As Boolean

    ''' <summary>
    ''' Stored under the attribute name w_gn_aux_int, not the w_gn_aux_i used by
    ''' generatoreCaldaieRendimentiType.
    ''' </summary>
    Private w_gn_aux_intField As Double

    Private w_gn_aux_intFieldSpecified As Boolean

    Private w_gn_aux_offField As Double

    Private w_gn_aux_offFieldSpecified As Boolean

    ''' <summary>
    ''' The name eta_gn_dich occurs only in this class among those declared here.
    ''' </summary>
    Private eta_gn_dichField As Double

    Private eta_gn_dichFieldSpecified As Boolean

    ''' <summary>
    ''' Written only while w_gn_aux_nSpecified is True; assigning a value without setting the flag
    ''' silently produces no attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_n() As Double
        Get
            Return Me.w_gn_aux_nField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_nSpecified() As Boolean
        Get
            Return Me.w_gn_aux_nFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_nFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_int() As Double
        Get
            Return Me.w_gn_aux_intField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_intField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_intSpecified() As Boolean
        Get
            Return Me.w_gn_aux_intFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_intFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_gn_aux_off() As Double
        Get
            Return Me.w_gn_aux_offField
        End Get
        Set(ByVal value As Double)
            Me.w_gn_aux_offField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_gn_aux_offSpecified() As Boolean
        Get
            Return Me.w_gn_aux_offFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_gn_aux_offFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Reading sets both eta_gn_dich and its flag. Writing needs the caller to have set the flag,
    ''' since this setter does not.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_gn_dich() As Double
        Get
            Return Me.eta_gn_dichField
        End Get
        Set(ByVal value As Double)
            Me.eta_gn_dichField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_gn_dichSpecified() As Boolean
        Get
            Return Me.eta_gn_dichFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_gn_dichFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Extends generatoreType with a single Boolean attribute and nothing else.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class generatoreScaldaAcquaType
    Inherits generatoreType

    ''' <summary>
    ''' No Specified companion exists for this field. generatoreModulante is therefore always
    ''' written, as "true" or "false", and an absent attribute reads as False, the same as an
    ''' explicit "false".
    ''' </summary>
    Private generatoreModulanteField As Boolean

    ''' <summary>
    ''' On reading, XmlSerializer accepts "true", "false", "1" and "0"; any other text makes
    ''' deserialization fail.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property generatoreModulante() As Boolean
        Get
            Return Me.generatoreModulanteField
        End Get
        Set(ByVal value As Boolean)
            Me.generatoreModulanteField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds no members of its own: an instance carries only what generatoreType defines and differs
''' from the base only by its .NET type and XML type name.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class generatoreCombustioneType
    Inherits generatoreType
End Class

''' <summary>
''' Extends gruppoGeneratoriType with two child elements and six optional attributes, each attribute
''' gated by a Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class gruppoRetiTeleriscaldamentoType
    Inherits gruppoGeneratoriType

    ''' <summary>
    ''' Reference field that stays Nothing until assigned or read, because this class declares no
    ''' constructor that creates one; code using it must allow for Nothing.
    ''' </summary>
    Private tubiCircuitoGSField As tubiCircuitoGSType

    ''' <summary>
    ''' Held like tubiCircuitoGS. The two are independent, so either may be present without the
    ''' other.
    ''' </summary>
    Private reteTeleriscaldamentoField As reteTeleriscaldamentoType

    ''' <summary>
    ''' Boolean here and in gruppoGeneratoriEffettoJouleType but Integer in gruppoCogeneratoriType,
    ''' so the same attribute text does not suit all three: "true" reads here and fails there, while
    ''' "2" fails here.
    ''' </summary>
    Private funzionaInCombinatoField As Boolean

    Private funzionaInCombinatoFieldSpecified As Boolean

    ''' <summary>
    ''' Integer attribute gated by rifZonaSpecified. The number is stored as given with no range
    ''' check, so 0 with the flag True is written as "0".
    ''' </summary>
    Private rifZonaField As Integer

    Private rifZonaFieldSpecified As Boolean

    ''' <summary>
    ''' Any Int32 value round-trips. Attribute text beyond the Int32 range or with a fraction, such
    ''' as "1.5", makes reading fail.
    ''' </summary>
    Private modalitaCombinatoField As Integer

    Private modalitaCombinatoFieldSpecified As Boolean

    ''' <summary>
    ''' theta_gn_f_des and theta_gn_r_des are gated separately and never compared here, so either
    ''' may appear alone and their relative size is not checked.
    ''' </summary>
    Private theta_gn_f_desField As Double

    Private theta_gn_f_desFieldSpecified As Boolean

    Private theta_gn_r_desField As Double

    Private theta_gn_r_desFieldSpecified As Boolean

    ''' <summary>
    ''' Integer attribute with its own flag. As with the other Integer attributes here, 0 and absent
    ''' are told apart only through the flag.
    ''' </summary>
    Private funzionamentoStagionaleAcsField As Integer

    Private funzionamentoStagionaleAcsFieldSpecified As Boolean

    ''' <summary>
    ''' Not marked XmlAttribute, so it becomes a child element named tubiCircuitoGS. While Nothing,
    ''' no element is written, and a missing element on reading leaves it Nothing.
    ''' </summary>
    Public Property tubiCircuitoGS() As tubiCircuitoGSType
        Get
            Return Me.tubiCircuitoGSField
        End Get
        Set(ByVal value As tubiCircuitoGSType)
            ' The setter stores the reference itself, so later changes to the assigned object show
            ' through this property.
            Me.tubiCircuitoGSField = value
        End Set
    End Property

    ''' <summary>
    ''' Written as a child element after tubiCircuitoGS, because XmlSerializer emits a class's
    ''' elements in declaration order, following those of gruppoGeneratoriType.
    ''' </summary>
    Public Property reteTeleriscaldamento() As reteTeleriscaldamentoType
        Get
            Return Me.reteTeleriscaldamentoField
        End Get
        Set(ByVal value As reteTeleriscaldamentoType)
            Me.reteTeleriscaldamentoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionaInCombinato() As Boolean
        Get
            Return Me.funzionaInCombinatoField
        End Get
        Set(ByVal value As Boolean)
            Me.funzionaInCombinatoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionaInCombinatoSpecified() As Boolean
        Get
            Return Me.funzionaInCombinatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionaInCombinatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifZona() As Integer
        Get
            Return Me.rifZonaField
        End Get
        Set(ByVal value As Integer)
            Me.rifZonaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifZonaSpecified() As Boolean
        Get
            Return Me.rifZonaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifZonaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property modalitaCombinato() As Integer
        Get
            Return Me.modalitaCombinatoField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaCombinatoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modalitaCombinatoSpecified() As Boolean
        Get
            Return Me.modalitaCombinatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.modalitaCombinatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_f_des() As Double
        Get
            Return Me.theta_gn_f_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_f_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_f_desSpecified() As Boolean
        Get
            Return Me.theta_gn_f_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_f_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_r_des() As Double
        Get
            Return Me.theta_gn_r_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_r_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_r_desSpecified() As Boolean
        Get
            Return Me.theta_gn_r_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_r_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionamentoStagionaleAcs() As Integer
        Get
            Return Me.funzionamentoStagionaleAcsField
        End Get
        Set(ByVal value As Integer)
            Me.funzionamentoStagionaleAcsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionamentoStagionaleAcsSpecified() As Boolean
        Get
            Return Me.funzionamentoStagionaleAcsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionamentoStagionaleAcsFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Extends gruppoGeneratoriType with a child element, a repeated cogeneratore element and a mix of
''' attributes. Seven of those attributes have no Specified flag and so are always written.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class gruppoCogeneratoriType
    Inherits gruppoGeneratoriType

    Private tubiCircuitoGSField As tubiCircuitoGSType

    ''' <summary>
    ''' Array of cogeneratoreType that stays Nothing until assigned or read.
    ''' </summary>
    Private cogeneratoreField() As cogeneratoreType

    ''' <summary>
    ''' Integer here, unlike the Boolean funzionaInCombinato of the other two group classes, so XML
    ''' text "true" fails to read into this class.
    ''' </summary>
    Private funzionaInCombinatoField As Integer

    Private funzionaInCombinatoFieldSpecified As Boolean

    ''' <summary>
    ''' rifAmbiente is an Integer stored as given; its flag decides whether it is written.
    ''' </summary>
    Private rifAmbienteField As Integer

    Private rifAmbienteFieldSpecified As Boolean

    Private rifZonaField As Integer

    Private rifZonaFieldSpecified As Boolean

    ''' <summary>
    ''' Double attribute gated by volumeAccumuloSpecified; a negative value is stored and written
    ''' unchanged.
    ''' </summary>
    Private volumeAccumuloField As Double

    Private volumeAccumuloFieldSpecified As Boolean

    ''' <summary>
    ''' From here through metodoCalcolo the fields have no Specified flag, so XmlSerializer always
    ''' writes them. An untouched object still emits tipologiaGeneratore="0",
    ''' sfruttamentoCondensa="false" and temperature attributes of "0", and reading XML that lacks
    ''' them leaves those same defaults.
    ''' </summary>
    Private tipologiaGeneratoreField As Integer

    Private modalitaFunzionamentoField As Integer

    Private tipologiaCircuitoIdraulicoField As Integer

    Private sfruttamentoCondensaField As Boolean

    ''' <summary>
    ''' temperaturaMassimaIngresso and temperaturaMassimaUscita are never compared here; any pair of
    ''' Doubles is kept.
    ''' </summary>
    Private temperaturaMassimaIngressoField As Double

    Private temperaturaMassimaUscitaField As Double

    Private metodoCalcoloField As Integer

    ''' <summary>
    ''' tipologiaInformazioni returns to the Specified pattern, unlike the seven attributes just
    ''' above.
    ''' </summary>
    Private tipologiaInformazioniField As Integer

    Private tipologiaInformazioniFieldSpecified As Boolean

    ''' <summary>
    ''' A Boolean with a flag gives three states in XML: flag False writes nothing, while flag True
    ''' writes "true" or "false" from this field.
    ''' </summary>
    Private ubicazioneGeneratoreField As Boolean

    Private ubicazioneGeneratoreFieldSpecified As Boolean

    ''' <summary>
    ''' Double attribute gated by temperaturaFumiSpecified and independent of the two maximum
    ''' temperatures above.
    ''' </summary>
    Private temperaturaFumiField As Double

    Private temperaturaFumiFieldSpecified As Boolean

    Private theta_gn_f_desField As Double

    Private theta_gn_f_desFieldSpecified As Boolean

    Private theta_gn_r_desField As Double

    Private theta_gn_r_desFieldSpecified As Boolean

    Private funzionamentoStagionaleAcsField As Integer

    Private funzionamentoStagionaleAcsFieldSpecified As Boolean

    Public Property tubiCircuitoGS() As tubiCircuitoGSType
        Get
            Return Me.tubiCircuitoGSField
        End Get
        Set(ByVal value As tubiCircuitoGSType)
            Me.tubiCircuitoGSField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlElement with this name writes each array item as its own sibling cogeneratore element,
    ''' with no wrapping element. Nothing and an empty array both produce no elements, so the two
    ''' are not told apart after a round trip.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("cogeneratore")>
    Public Property cogeneratore() As cogeneratoreType()
        Get
            Return Me.cogeneratoreField
        End Get
        Set(ByVal value As cogeneratoreType())
            ' Stores the caller's array reference. Since VB arrays have fixed length, adding an
            ' item means assigning a new array here.
            Me.cogeneratoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionaInCombinato() As Integer
        Get
            Return Me.funzionaInCombinatoField
        End Get
        Set(ByVal value As Integer)
            Me.funzionaInCombinatoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionaInCombinatoSpecified() As Boolean
        Get
            Return Me.funzionaInCombinatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionaInCombinatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifAmbiente() As Integer
        Get
            Return Me.rifAmbienteField
        End Get
        Set(ByVal value As Integer)
            Me.rifAmbienteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifAmbienteSpecified() As Boolean
        Get
            Return Me.rifAmbienteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifAmbienteFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifZona() As Integer
        Get
            Return Me.rifZonaField
        End Get
        Set(ByVal value As Integer)
            Me.rifZonaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifZonaSpecified() As Boolean
        Get
            Return Me.rifZonaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifZonaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property volumeAccumulo() As Double
        Get
            Return Me.volumeAccumuloField
        End Get
        Set(ByVal value As Double)
            Me.volumeAccumuloField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property volumeAccumuloSpecified() As Boolean
        Get
            Return Me.volumeAccumuloFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.volumeAccumuloFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Always written, and reads as 0 when absent, the same as an explicit "0".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipologiaGeneratore() As Integer
        Get
            Return Me.tipologiaGeneratoreField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaGeneratoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property modalitaFunzionamento() As Integer
        Get
            Return Me.modalitaFunzionamentoField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaFunzionamentoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipologiaCircuitoIdraulico() As Integer
        Get
            Return Me.tipologiaCircuitoIdraulicoField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaCircuitoIdraulicoField = value
        End Set
    End Property

    ''' <summary>
    ''' Always written as "true" or "false", since it has no Specified companion.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property sfruttamentoCondensa() As Boolean
        Get
            Return Me.sfruttamentoCondensaField
        End Get
        Set(ByVal value As Boolean)
            Me.sfruttamentoCondensaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property temperaturaMassimaIngresso() As Double
        Get
            Return Me.temperaturaMassimaIngressoField
        End Get
        Set(ByVal value As Double)
            Me.temperaturaMassimaIngressoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property temperaturaMassimaUscita() As Double
        Get
            Return Me.temperaturaMassimaUscitaField
        End Get
        Set(ByVal value As Double)
            Me.temperaturaMassimaUscitaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property metodoCalcolo() As Integer
        Get
            Return Me.metodoCalcoloField
        End Get
        Set(ByVal value As Integer)
            Me.metodoCalcoloField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipologiaInformazioni() As Integer
        Get
            Return Me.tipologiaInformazioniField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaInformazioniField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tipologiaInformazioniSpecified() As Boolean
        Get
            Return Me.tipologiaInformazioniFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipologiaInformazioniFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property ubicazioneGeneratore() As Boolean
        Get
            Return Me.ubicazioneGeneratoreField
        End Get
        Set(ByVal value As Boolean)
            Me.ubicazioneGeneratoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ubicazioneGeneratoreSpecified() As Boolean
        Get
            Return Me.ubicazioneGeneratoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ubicazioneGeneratoreFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property temperaturaFumi() As Double
        Get
            Return Me.temperaturaFumiField
        End Get
        Set(ByVal value As Double)
            Me.temperaturaFumiField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property temperaturaFumiSpecified() As Boolean
        Get
            Return Me.temperaturaFumiFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.temperaturaFumiFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_f_des() As Double
        Get
            Return Me.theta_gn_f_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_f_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_f_desSpecified() As Boolean
        Get
            Return Me.theta_gn_f_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_f_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_r_des() As Double
        Get
            Return Me.theta_gn_r_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_r_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_r_desSpecified() As Boolean
        Get
            Return Me.theta_gn_r_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_r_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionamentoStagionaleAcs() As Integer
        Get
            Return Me.funzionamentoStagionaleAcsField
        End Get
        Set(ByVal value As Integer)
            Me.funzionamentoStagionaleAcsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionamentoStagionaleAcsSpecified() As Boolean
        Get
            Return Me.funzionamentoStagionaleAcsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionamentoStagionaleAcsFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Extends gruppoGeneratoriType with two child elements and eight flag-gated attributes. Unlike
''' gruppoCogeneratoriType, it holds a single generatoreEffettoJoule element rather than an array.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
Public Class gruppoGeneratoriEffettoJouleType
    Inherits gruppoGeneratoriType

    ''' <summary>
    ''' Nothing until assigned or read, and written as a child element only when set.
    ''' </summary>
    Private tubiCircuitoGSField As tubiCircuitoGSType

    ''' <summary>
    ''' A single reference, not an array, so at most one generatoreEffettoJoule element is written.
    ''' </summary>
    Private generatoreEffettoJouleField As generatoreEffettoJouleType

    ''' <summary>
    ''' Boolean, matching gruppoRetiTeleriscaldamentoType but not the Integer of
    ''' gruppoCogeneratoriType.
    ''' </summary>
    Private funzionaInCombinatoField As Boolean

    Private funzionaInCombinatoFieldSpecified As Boolean

    Private rifAmbienteField As Integer

    Private rifAmbienteFieldSpecified As Boolean

    Private rifZonaField As Integer

    Private rifZonaFieldSpecified As Boolean

    ''' <summary>
    ''' posizione occurs only in this class among those here. It is an Integer stored as given and
    ''' written only while posizioneSpecified is True.
    ''' </summary>
    Private posizioneField As Integer

    Private posizioneFieldSpecified As Boolean

    Private modalitaCombinatoField As Integer

    Private modalitaCombinatoFieldSpecified As Boolean

    Private theta_gn_f_desField As Double

    Private theta_gn_f_desFieldSpecified As Boolean

    Private theta_gn_r_desField As Double

    Private theta_gn_r_desFieldSpecified As Boolean

    Private funzionamentoStagionaleAcsField As Integer

    Private funzionamentoStagionaleAcsFieldSpecified As Boolean

#Region "Propriet基"
    ''' <summary>
    ''' Serialized as the first child element declared by this class, ahead of
    ''' generatoreEffettoJoule, because XmlSerializer follows declaration order.
    ''' </summary>
    Public Property tubiCircuitoGS() As tubiCircuitoGSType
        Get
            Return Me.tubiCircuitoGSField
        End Get
        Set(ByVal value As tubiCircuitoGSType)
            Me.tubiCircuitoGSField = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the assigned object itself, so groups that share one generatoreEffettoJoule
    ''' instance see each other's changes.
    ''' </summary>
    Public Property generatoreEffettoJoule() As generatoreEffettoJouleType
        Get
            Return Me.generatoreEffettoJouleField
        End Get
        Set(ByVal value As generatoreEffettoJouleType)
            Me.generatoreEffettoJouleField = value
        End Set
    End Property

    ''' <summary>
    ''' Gated by funzionaInCombinatoSpecified: with the flag False, a True value here is still left
    ''' out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionaInCombinato() As Boolean
        Get
            Return Me.funzionaInCombinatoField
        End Get
        Set(ByVal value As Boolean)
            Me.funzionaInCombinatoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionaInCombinatoSpecified() As Boolean
        Get
            Return Me.funzionaInCombinatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionaInCombinatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifAmbiente() As Integer
        Get
            Return Me.rifAmbienteField
        End Get
        Set(ByVal value As Integer)
            Me.rifAmbienteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifAmbienteSpecified() As Boolean
        Get
            Return Me.rifAmbienteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifAmbienteFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifZona() As Integer
        Get
            Return Me.rifZonaField
        End Get
        Set(ByVal value As Integer)
            Me.rifZonaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifZonaSpecified() As Boolean
        Get
            Return Me.rifZonaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifZonaFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Any Int32 value is accepted, and negative numbers round-trip unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property posizione() As Integer
        Get
            Return Me.posizioneField
        End Get
        Set(ByVal value As Integer)
            Me.posizioneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property posizioneSpecified() As Boolean
        Get
            Return Me.posizioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.posizioneFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property modalitaCombinato() As Integer
        Get
            Return Me.modalitaCombinatoField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaCombinatoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modalitaCombinatoSpecified() As Boolean
        Get
            Return Me.modalitaCombinatoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.modalitaCombinatoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_f_des() As Double
        Get
            Return Me.theta_gn_f_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_f_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_f_desSpecified() As Boolean
        Get
            Return Me.theta_gn_f_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_f_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_gn_r_des() As Double
        Get
            Return Me.theta_gn_r_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_gn_r_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_gn_r_desSpecified() As Boolean
        Get
            Return Me.theta_gn_r_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_gn_r_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property funzionamentoStagionaleAcs() As Integer
        Get
            Return Me.funzionamentoStagionaleAcsField
        End Get
        Set(ByVal value As Integer)
            Me.funzionamentoStagionaleAcsField = value
        End Set
    End Property

    ''' <summary>
    ''' As with every flagged attribute here, setting funzionamentoStagionaleAcs alone does not make
    ''' it appear in the XML; this flag must be True as well.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property funzionamentoStagionaleAcsSpecified() As Boolean
        Get
            Return Me.funzionamentoStagionaleAcsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.funzionamentoStagionaleAcsFieldSpecified = value
        End Set
    End Property

#End Region

End Class
End Namespace
