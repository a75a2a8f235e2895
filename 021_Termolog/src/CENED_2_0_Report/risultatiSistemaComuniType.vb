' Holds the attribute values shared by the per-system monthly result records of the report XML, as
' a data class that XmlSerializer reads and writes in the namespace set on the type. Each value is
' a Double paired with a Boolean ...Specified flag. XmlSerializer writes an attribute only when
' its flag is True, and sets the flag to True when it reads that attribute, so an absent value and
' a real zero stay distinct. The class is MustInherit, so only derived records carry these values.
' The XmlInclude list names the derived types the serializer must know to handle them through a
' base-typed reference, and members inherited from risultatiComuniType are serialized with these.
Imports System.Xml.Serialization
Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaTraspMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafComuniMensiliType))>  _
Partial Public MustInherit Class risultatiSistemaComuniType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Backing store for q_nw_m. Like every Double field here it starts at 0, which is also what a
    ''' read leaves when the attribute is missing, so the number alone cannot tell absence from a
    ''' real zero.
    ''' </summary>
    Private q_nw_mField As Double
    
    ''' <summary>
    ''' Presence flag for q_nw_mField. It starts False, so a freshly built record writes none of
    ''' these optional attributes until code sets the flags.
    ''' </summary>
    Private q_nw_mFieldSpecified As Boolean
    
    Private qw_s_inField As Double
    
    Private qw_s_inFieldSpecified As Boolean
    
    Private ww_dsField As Double
    
    Private ww_dsFieldSpecified As Boolean
    
    Private delta_t_h_siField As Double
    
    Private delta_t_h_siFieldSpecified As Boolean
    
    Private qh_s_inField As Double
    
    Private qh_s_inFieldSpecified As Boolean
    
    Private wh_s_inField As Double
    
    Private wh_s_inFieldSpecified As Boolean
    
    Private theta_d1_avField As Double
    
    Private theta_d1_avFieldSpecified As Boolean
    
    Private delta_t_c_siField As Double
    
    Private delta_t_c_siFieldSpecified As Boolean
    
    Private wc_s_inField As Double
    
    Private wc_s_inFieldSpecified As Boolean
    
    Private qc_s_inField As Double
    
    Private qc_s_inFieldSpecified As Boolean
    
    Private qd1_ls_hField As Double
    
    Private qd1_ls_hFieldSpecified As Boolean
    
    Private qd1_ls_cField As Double
    
    Private qd1_ls_cFieldSpecified As Boolean
    
    Private qh_rl_d1Field As Double
    
    Private qh_rl_d1FieldSpecified As Boolean
    
    Private qc_rl_d1Field As Double
    
    Private qc_rl_d1FieldSpecified As Boolean
    
    Private wh_d1Field As Double
    
    Private wh_d1FieldSpecified As Boolean
    
    Private q_ha_da1_lsField As Double
    
    Private q_ha_da1_lsFieldSpecified As Boolean
    
    Private w_ha_da1Field As Double
    
    Private w_ha_da1FieldSpecified As Boolean
    
    Private q_ha_da1_inField As Double
    
    Private q_ha_da1_inFieldSpecified As Boolean
    
    Private theta_in_da1Field As Double
    
    Private theta_in_da1FieldSpecified As Boolean
    
    Private theta_out_d1Field As Double
    
    Private theta_out_d1FieldSpecified As Boolean
    
    Private w_v_d1Field As Double
    
    ''' <summary>
    ''' Serializable makes runtime serialization copy the private fields directly, so on that route
    ''' the flags travel with their values too, apart from the XML Specified rules.
    ''' </summary>
    Private w_v_d1FieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_nw_m() As Double
        Get
            ' Returns the stored number with no unit conversion, range check or default, so a
            ' negative value, NaN or infinity set by a caller comes back unchanged and is written
            ' as it is.
            Return Me.q_nw_mField
        End Get
        Set
            ' Storing a value does not touch q_nw_mFieldSpecified. A caller that assigns q_nw_m =
            ' 5 but leaves q_nw_mSpecified False gets an element with no q_nw_m attribute, so both
            ' must be set to emit it, in either order, before serialization.
            Me.q_nw_mField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_nw_mSpecified() As Boolean
        Get
            ' XmlIgnore keeps this flag out of the XML. XmlSerializer still consults it, because
            ' its name is the property name plus Specified, the convention the serializer uses to
            ' decide whether to write the q_nw_m attribute.
            Return Me.q_nw_mFieldSpecified
        End Get
        Set
            ' During deserialization XmlSerializer sets this to True when the element carries a
            ' q_nw_m attribute and leaves it False otherwise, so readers should check it before
            ' relying on q_nw_m.
            Me.q_nw_mFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qw_s_in() As Double
        Get
            ' Worked case: with qw_s_in = 12.5 and qw_s_inSpecified True, the element gets
            ' qw_s_in="12.5". Reading that back yields 12.5 and a True flag, while an element
            ' without the attribute yields 0 and False.
            Return Me.qw_s_inField
        End Get
        Set
            Me.qw_s_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qw_s_inSpecified() As Boolean
        Get
            Return Me.qw_s_inFieldSpecified
        End Get
        Set
            ' Renaming either qw_s_in or this property breaks the name match. XmlSerializer would
            ' then no longer pair them and would write qw_s_in on every element, as a value-type
            ' attribute with no presence rule.
            Me.qw_s_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ww_ds() As Double
        Get
            ' XmlAttribute is given no name here, so the attribute name is the property name.
            ' Renaming the property changes the XML attribute, and documents that use ww_ds would
            ' then leave the value at 0.
            Return Me.ww_dsField
        End Get
        Set
            Me.ww_dsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ww_dsSpecified() As Boolean
        Get
            Return Me.ww_dsFieldSpecified
        End Get
        Set
            Me.ww_dsFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_t_h_si() As Double
        Get
            ' XmlSerializer formats Double attributes with XmlConvert in invariant culture. A
            ' value such as -3.25 is written with a dot whatever the thread culture, and input
            ' written with a comma decimal makes deserialization fail.
            Return Me.delta_t_h_siField
        End Get
        Set
            Me.delta_t_h_siField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_t_h_siSpecified() As Boolean
        Get
            Return Me.delta_t_h_siFieldSpecified
        End Get
        Set
            Me.delta_t_h_siFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qh_s_in() As Double
        Get
            Return Me.qh_s_inField
        End Get
        Set
            Me.qh_s_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qh_s_inSpecified() As Boolean
        Get
            Return Me.qh_s_inFieldSpecified
        End Get
        Set
            Me.qh_s_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_s_in() As Double
        Get
            Return Me.wh_s_inField
        End Get
        Set
            Me.wh_s_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_s_inSpecified() As Boolean
        Get
            Return Me.wh_s_inFieldSpecified
        End Get
        Set
            Me.wh_s_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_d1_av() As Double
        Get
            ' The attribute is written on the element of whichever derived record is being
            ' serialized. This class never appears on its own, because MustInherit prevents
            ' creating it.
            Return Me.theta_d1_avField
        End Get
        Set
            Me.theta_d1_avField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_d1_avSpecified() As Boolean
        Get
            Return Me.theta_d1_avFieldSpecified
        End Get
        Set
            Me.theta_d1_avFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_t_c_si() As Double
        Get
            Return Me.delta_t_c_siField
        End Get
        Set
            ' The setter keeps no history and raises no change notification, so the last value
            ' assigned before serialization is the one written.
            Me.delta_t_c_siField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_t_c_siSpecified() As Boolean
        Get
            Return Me.delta_t_c_siFieldSpecified
        End Get
        Set
            Me.delta_t_c_siFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_s_in() As Double
        Get
            Return Me.wc_s_inField
        End Get
        Set
            Me.wc_s_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_s_inSpecified() As Boolean
        Get
            Return Me.wc_s_inFieldSpecified
        End Get
        Set
            Me.wc_s_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_s_in() As Double
        Get
            Return Me.qc_s_inField
        End Get
        Set
            Me.qc_s_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_s_inSpecified() As Boolean
        Get
            Return Me.qc_s_inFieldSpecified
        End Get
        Set
            Me.qc_s_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qd1_ls_h() As Double
        Get
            ' This class enforces no rule between related values such as qd1_ls_h and qd1_ls_c.
            ' Any consistency between them depends on whatever fills the record.
            Return Me.qd1_ls_hField
        End Get
        Set
            Me.qd1_ls_hField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qd1_ls_hSpecified() As Boolean
        Get
            Return Me.qd1_ls_hFieldSpecified
        End Get
        Set
            Me.qd1_ls_hFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qd1_ls_c() As Double
        Get
            Return Me.qd1_ls_cField
        End Get
        Set
            Me.qd1_ls_cField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qd1_ls_cSpecified() As Boolean
        Get
            Return Me.qd1_ls_cFieldSpecified
        End Get
        Set
            Me.qd1_ls_cFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qh_rl_d1() As Double
        Get
            ' Each flag is independent: setting qh_rl_d1Specified has no effect on
            ' qc_rl_d1Specified or any other flag, so a record can carry any subset of these
            ' attributes.
            Return Me.qh_rl_d1Field
        End Get
        Set
            Me.qh_rl_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qh_rl_d1Specified() As Boolean
        Get
            Return Me.qh_rl_d1FieldSpecified
        End Get
        Set
            Me.qh_rl_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_rl_d1() As Double
        Get
            Return Me.qc_rl_d1Field
        End Get
        Set
            Me.qc_rl_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_rl_d1Specified() As Boolean
        Get
            Return Me.qc_rl_d1FieldSpecified
        End Get
        Set
            Me.qc_rl_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_d1() As Double
        Get
            Return Me.wh_d1Field
        End Get
        Set
            Me.wh_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_d1Specified() As Boolean
        Get
            Return Me.wh_d1FieldSpecified
        End Get
        Set
            Me.wh_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_ha_da1_ls() As Double
        Get
            ' q_ha_da1_ls here and qha_da1_ls in risultatiSistemaRiscComuniMensiliType differ only
            ' by an underscore, yet they map to two different attributes, and a Risc monthly
            ' record can carry both.
            Return Me.q_ha_da1_lsField
        End Get
        Set
            Me.q_ha_da1_lsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_ha_da1_lsSpecified() As Boolean
        Get
            Return Me.q_ha_da1_lsFieldSpecified
        End Get
        Set
            Me.q_ha_da1_lsFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ha_da1() As Double
        Get
            Return Me.w_ha_da1Field
        End Get
        Set
            Me.w_ha_da1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ha_da1Specified() As Boolean
        Get
            Return Me.w_ha_da1FieldSpecified
        End Get
        Set
            Me.w_ha_da1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_ha_da1_in() As Double
        Get
            Return Me.q_ha_da1_inField
        End Get
        Set
            Me.q_ha_da1_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_ha_da1_inSpecified() As Boolean
        Get
            Return Me.q_ha_da1_inFieldSpecified
        End Get
        Set
            Me.q_ha_da1_inFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_in_da1() As Double
        Get
            Return Me.theta_in_da1Field
        End Get
        Set
            Me.theta_in_da1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_in_da1Specified() As Boolean
        Get
            Return Me.theta_in_da1FieldSpecified
        End Get
        Set
            Me.theta_in_da1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_out_d1() As Double
        Get
            Return Me.theta_out_d1Field
        End Get
        Set
            Me.theta_out_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_out_d1Specified() As Boolean
        Get
            Return Me.theta_out_d1FieldSpecified
        End Get
        Set
            Me.theta_out_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_v_d1() As Double
        Get
            ' risultatiSistemaVentComuniMensiliType declares a similarly named w_v_d. That is a
            ' separate attribute with its own flag, and setting one does not affect the other.
            Return Me.w_v_d1Field
        End Get
        Set
            Me.w_v_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_v_d1Specified() As Boolean
        Get
            Return Me.w_v_d1FieldSpecified
        End Get
        Set
            ' Setting this to True on a record whose w_v_d1 was never assigned writes w_v_d1="0",
            ' because the field keeps its default.
            Me.w_v_d1FieldSpecified = value
        End Set
    End Property
    
End Class
End Namespace
