Imports System.ComponentModel
Imports System.Xml.Serialization

Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaVentType
    Inherits risultatiComuniType

    Private risultatiMensiliField() As risultatiSistemaVentMensiliType

    Private idField As Integer

    Private w_ha_da_puntoField As Double

    Private w_ha_da_puntoFieldSpecified As Boolean

    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili() As risultatiSistemaVentMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ha_da_punto() As Double
        Get
            Return Me.w_ha_da_puntoField
        End Get
        Set
            Me.w_ha_da_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ha_da_puntoSpecified() As Boolean
        Get
            Return Me.w_ha_da_puntoFieldSpecified
        End Get
        Set
            Me.w_ha_da_puntoFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaVentMensiliType
    Inherits risultatiSistemaVentComuniMensiliType

End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaTraspMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaComuniMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaType))>  _
Public MustInherit Class risultatiSistemaComuniType
    Inherits risultatiComuniType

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

    Private qh_rl_d1Field As Double

    Private qh_rl_d1FieldSpecified As Boolean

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

    Private w_v_d1Field As Double

    Private w_v_d1FieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_s_in() As Double
        Get
            Return Me.qw_s_inField
        End Get
        Set
            Me.qw_s_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_s_inSpecified() As Boolean
        Get
            Return Me.qw_s_inFieldSpecified
        End Get
        Set
            Me.qw_s_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ww_ds() As Double
        Get
            Return Me.ww_dsField
        End Get
        Set
            Me.ww_dsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ww_dsSpecified() As Boolean
        Get
            Return Me.ww_dsFieldSpecified
        End Get
        Set
            Me.ww_dsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_t_h_si() As Double
        Get
            Return Me.delta_t_h_siField
        End Get
        Set
            Me.delta_t_h_siField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property delta_t_h_siSpecified() As Boolean
        Get
            Return Me.delta_t_h_siFieldSpecified
        End Get
        Set
            Me.delta_t_h_siFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_s_in() As Double
        Get
            Return Me.qh_s_inField
        End Get
        Set
            Me.qh_s_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_s_inSpecified() As Boolean
        Get
            Return Me.qh_s_inFieldSpecified
        End Get
        Set
            Me.qh_s_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wh_s_in() As Double
        Get
            Return Me.wh_s_inField
        End Get
        Set
            Me.wh_s_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wh_s_inSpecified() As Boolean
        Get
            Return Me.wh_s_inFieldSpecified
        End Get
        Set
            Me.wh_s_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_d1_av() As Double
        Get
            Return Me.theta_d1_avField
        End Get
        Set
            Me.theta_d1_avField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property theta_d1_avSpecified() As Boolean
        Get
            Return Me.theta_d1_avFieldSpecified
        End Get
        Set
            Me.theta_d1_avFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_t_c_si() As Double
        Get
            Return Me.delta_t_c_siField
        End Get
        Set
            Me.delta_t_c_siField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property delta_t_c_siSpecified() As Boolean
        Get
            Return Me.delta_t_c_siFieldSpecified
        End Get
        Set
            Me.delta_t_c_siFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wc_s_in() As Double
        Get
            Return Me.wc_s_inField
        End Get
        Set
            Me.wc_s_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wc_s_inSpecified() As Boolean
        Get
            Return Me.wc_s_inFieldSpecified
        End Get
        Set
            Me.wc_s_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qc_s_in() As Double
        Get
            Return Me.qc_s_inField
        End Get
        Set
            Me.qc_s_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qc_s_inSpecified() As Boolean
        Get
            Return Me.qc_s_inFieldSpecified
        End Get
        Set
            Me.qc_s_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qd1_ls_h() As Double
        Get
            Return Me.qd1_ls_hField
        End Get
        Set
            Me.qd1_ls_hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qd1_ls_hSpecified() As Boolean
        Get
            Return Me.qd1_ls_hFieldSpecified
        End Get
        Set
            Me.qd1_ls_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_rl_d1() As Double
        Get
            Return Me.qh_rl_d1Field
        End Get
        Set
            Me.qh_rl_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_rl_d1Specified() As Boolean
        Get
            Return Me.qh_rl_d1FieldSpecified
        End Get
        Set
            Me.qh_rl_d1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wh_d1() As Double
        Get
            Return Me.wh_d1Field
        End Get
        Set
            Me.wh_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wh_d1Specified() As Boolean
        Get
            Return Me.wh_d1FieldSpecified
        End Get
        Set
            Me.wh_d1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ha_da1_ls() As Double
        Get
            Return Me.q_ha_da1_lsField
        End Get
        Set
            Me.q_ha_da1_lsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ha_da1_lsSpecified() As Boolean
        Get
            Return Me.q_ha_da1_lsFieldSpecified
        End Get
        Set
            Me.q_ha_da1_lsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ha_da1() As Double
        Get
            Return Me.w_ha_da1Field
        End Get
        Set
            Me.w_ha_da1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ha_da1Specified() As Boolean
        Get
            Return Me.w_ha_da1FieldSpecified
        End Get
        Set
            Me.w_ha_da1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ha_da1_in() As Double
        Get
            Return Me.q_ha_da1_inField
        End Get
        Set
            Me.q_ha_da1_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ha_da1_inSpecified() As Boolean
        Get
            Return Me.q_ha_da1_inFieldSpecified
        End Get
        Set
            Me.q_ha_da1_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_in_da1() As Double
        Get
            Return Me.theta_in_da1Field
        End Get
        Set
            Me.theta_in_da1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property theta_in_da1Specified() As Boolean
        Get
            Return Me.theta_in_da1FieldSpecified
        End Get
        Set
            Me.theta_in_da1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_v_d1() As Double
        Get
            Return Me.w_v_d1Field
        End Get
        Set
            Me.w_v_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_v_d1Specified() As Boolean
        Get
            Return Me.w_v_d1FieldSpecified
        End Get
        Set
            Me.w_v_d1FieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaTraspMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentMensiliType))>  _
Public Class risultatiSistemaVentComuniMensiliType
    Inherits risultatiSistemaComuniType

    Private meseField As Integer

    Private w_v_dField As Double

    Private w_v_dFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_v_d() As Double
        Get
            Return Me.w_v_dField
        End Get
        Set
            Me.w_v_dField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_v_dSpecified() As Boolean
        Get
            Return Me.w_v_dFieldSpecified
        End Get
        Set
            Me.w_v_dFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafMensiliType))>  _
Public Class risultatiSistemaRafComuniMensiliType
    Inherits risultatiSistemaComuniType

    Private meseField As Integer

    Private qca_da1_inField As Double

    Private qca_da1_inFieldSpecified As Boolean

    Private qca_da1_lsField As Double

    Private qca_da1_lsFieldSpecified As Boolean

    Private w_ca_da1Field As Double

    Private w_ca_da1FieldSpecified As Boolean

    Private w_ca_dField As Double

    Private w_ca_dFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qca_da1_in() As Double
        Get
            Return Me.qca_da1_inField
        End Get
        Set
            Me.qca_da1_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qca_da1_inSpecified() As Boolean
        Get
            Return Me.qca_da1_inFieldSpecified
        End Get
        Set
            Me.qca_da1_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qca_da1_ls() As Double
        Get
            Return Me.qca_da1_lsField
        End Get
        Set
            Me.qca_da1_lsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qca_da1_lsSpecified() As Boolean
        Get
            Return Me.qca_da1_lsFieldSpecified
        End Get
        Set
            Me.qca_da1_lsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ca_da1() As Double
        Get
            Return Me.w_ca_da1Field
        End Get
        Set
            Me.w_ca_da1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ca_da1Specified() As Boolean
        Get
            Return Me.w_ca_da1FieldSpecified
        End Get
        Set
            Me.w_ca_da1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ca_d() As Double
        Get
            Return Me.w_ca_dField
        End Get
        Set
            Me.w_ca_dField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ca_dSpecified() As Boolean
        Get
            Return Me.w_ca_dFieldSpecified
        End Get
        Set
            Me.w_ca_dFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaRafMensiliType
    Inherits risultatiSistemaRafComuniMensiliType

    Private sf_x_hField As Double

    Private sf_x_hFieldSpecified As Boolean

    Private wh_stg_inField As Double

    Private wh_stg_inFieldSpecified As Boolean

    Private qh_stg_ls_rvdField As Double

    Private qh_stg_ls_rvdFieldSpecified As Boolean

    Private qh_sol_inField As Double

    Private qh_sol_inFieldSpecified As Boolean

    Private qc_d_tab_lsField As Double

    Private qc_d_tab_lsFieldSpecified As Boolean

    Private qc_d1_outField As Double

    Private qc_d1_outFieldSpecified As Boolean

    Private wc_d1Field As Double

    Private wc_d1FieldSpecified As Boolean

    Private delta_tc_d1Field As Double

    Private delta_tc_d1FieldSpecified As Boolean

    Private phi_d1_tab_outField As Double

    Private phi_d1_tab_outFieldSpecified As Boolean

    Private wca_da1Field As Double

    Private wca_da1FieldSpecified As Boolean

    Private somma_vcv_imField As Double

    Private somma_vcv_imFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sf_x_h() As Double
        Get
            Return Me.sf_x_hField
        End Get
        Set
            Me.sf_x_hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sf_x_hSpecified() As Boolean
        Get
            Return Me.sf_x_hFieldSpecified
        End Get
        Set
            Me.sf_x_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wh_stg_in() As Double
        Get
            Return Me.wh_stg_inField
        End Get
        Set
            Me.wh_stg_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wh_stg_inSpecified() As Boolean
        Get
            Return Me.wh_stg_inFieldSpecified
        End Get
        Set
            Me.wh_stg_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_stg_ls_rvd() As Double
        Get
            Return Me.qh_stg_ls_rvdField
        End Get
        Set
            Me.qh_stg_ls_rvdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_stg_ls_rvdSpecified() As Boolean
        Get
            Return Me.qh_stg_ls_rvdFieldSpecified
        End Get
        Set
            Me.qh_stg_ls_rvdFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_sol_in() As Double
        Get
            Return Me.qh_sol_inField
        End Get
        Set
            Me.qh_sol_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_sol_inSpecified() As Boolean
        Get
            Return Me.qh_sol_inFieldSpecified
        End Get
        Set
            Me.qh_sol_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qc_d_tab_ls() As Double
        Get
            Return Me.qc_d_tab_lsField
        End Get
        Set
            Me.qc_d_tab_lsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qc_d_tab_lsSpecified() As Boolean
        Get
            Return Me.qc_d_tab_lsFieldSpecified
        End Get
        Set
            Me.qc_d_tab_lsFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qc_d1_out() As Double
        Get
            Return Me.qc_d1_outField
        End Get
        Set
            Me.qc_d1_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qc_d1_outSpecified() As Boolean
        Get
            Return Me.qc_d1_outFieldSpecified
        End Get
        Set
            Me.qc_d1_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wc_d1() As Double
        Get
            Return Me.wc_d1Field
        End Get
        Set
            Me.wc_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wc_d1Specified() As Boolean
        Get
            Return Me.wc_d1FieldSpecified
        End Get
        Set
            Me.wc_d1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_tc_d1() As Double
        Get
            Return Me.delta_tc_d1Field
        End Get
        Set
            Me.delta_tc_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property delta_tc_d1Specified() As Boolean
        Get
            Return Me.delta_tc_d1FieldSpecified
        End Get
        Set
            Me.delta_tc_d1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_d1_tab_out() As Double
        Get
            Return Me.phi_d1_tab_outField
        End Get
        Set
            Me.phi_d1_tab_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property phi_d1_tab_outSpecified() As Boolean
        Get
            Return Me.phi_d1_tab_outFieldSpecified
        End Get
        Set
            Me.phi_d1_tab_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wca_da1() As Double
        Get
            Return Me.wca_da1Field
        End Get
        Set
            Me.wca_da1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wca_da1Specified() As Boolean
        Get
            Return Me.wca_da1FieldSpecified
        End Get
        Set
            Me.wca_da1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property somma_vcv_im() As Double
        Get
            Return Me.somma_vcv_imField
        End Get
        Set
            Me.somma_vcv_imField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property somma_vcv_imSpecified() As Boolean
        Get
            Return Me.somma_vcv_imFieldSpecified
        End Get
        Set
            Me.somma_vcv_imFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscMensiliType))>  _
Public Class risultatiSistemaRiscComuniMensiliType
    Inherits risultatiSistemaComuniType

    Private meseField As Integer

    Private w_ha_dField As Double

    Private w_ha_dFieldSpecified As Boolean

    Private qha_da1_inField As Double

    Private qha_da1_inFieldSpecified As Boolean

    Private qha_da1_lsField As Double

    Private qha_da1_lsFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ha_d() As Double
        Get
            Return Me.w_ha_dField
        End Get
        Set
            Me.w_ha_dField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ha_dSpecified() As Boolean
        Get
            Return Me.w_ha_dFieldSpecified
        End Get
        Set
            Me.w_ha_dFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qha_da1_in() As Double
        Get
            Return Me.qha_da1_inField
        End Get
        Set
            Me.qha_da1_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qha_da1_inSpecified() As Boolean
        Get
            Return Me.qha_da1_inFieldSpecified
        End Get
        Set
            Me.qha_da1_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qha_da1_ls() As Double
        Get
            Return Me.qha_da1_lsField
        End Get
        Set
            Me.qha_da1_lsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qha_da1_lsSpecified() As Boolean
        Get
            Return Me.qha_da1_lsFieldSpecified
        End Get
        Set
            Me.qha_da1_lsFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaRiscMensiliType
    Inherits risultatiSistemaRiscComuniMensiliType

    Private sf_x_hField As Double

    Private sf_x_hFieldSpecified As Boolean

    Private wh_stg_inField As Double

    Private wh_stg_inFieldSpecified As Boolean

    Private qh_stg_ls_rvdField As Double

    Private qh_stg_ls_rvdFieldSpecified As Boolean

    Private qh_sol_inField As Double

    Private qh_sol_inFieldSpecified As Boolean

    Private qh_d1_outField As Double

    Private qh_d1_outFieldSpecified As Boolean

    Private wh_d1_outField As Double

    Private wh_d1_outFieldSpecified As Boolean

    Private somma_vhv_imField As Double

    Private somma_vhv_imFieldSpecified As Boolean

    Private somma_v_star_hv_imField As Double

    Private somma_v_star_hv_imFieldSpecified As Boolean

    Private delta_th_d1Field As Double

    Private delta_th_d1FieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sf_x_h() As Double
        Get
            Return Me.sf_x_hField
        End Get
        Set
            Me.sf_x_hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sf_x_hSpecified() As Boolean
        Get
            Return Me.sf_x_hFieldSpecified
        End Get
        Set
            Me.sf_x_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wh_stg_in() As Double
        Get
            Return Me.wh_stg_inField
        End Get
        Set
            Me.wh_stg_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wh_stg_inSpecified() As Boolean
        Get
            Return Me.wh_stg_inFieldSpecified
        End Get
        Set
            Me.wh_stg_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_stg_ls_rvd() As Double
        Get
            Return Me.qh_stg_ls_rvdField
        End Get
        Set
            Me.qh_stg_ls_rvdField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_stg_ls_rvdSpecified() As Boolean
        Get
            Return Me.qh_stg_ls_rvdFieldSpecified
        End Get
        Set
            Me.qh_stg_ls_rvdFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_sol_in() As Double
        Get
            Return Me.qh_sol_inField
        End Get
        Set
            Me.qh_sol_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_sol_inSpecified() As Boolean
        Get
            Return Me.qh_sol_inFieldSpecified
        End Get
        Set
            Me.qh_sol_inFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qh_d1_out() As Double
        Get
            Return Me.qh_d1_outField
        End Get
        Set
            Me.qh_d1_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qh_d1_outSpecified() As Boolean
        Get
            Return Me.qh_d1_outFieldSpecified
        End Get
        Set
            Me.qh_d1_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wh_d1_out() As Double
        Get
            Return Me.wh_d1_outField
        End Get
        Set
            Me.wh_d1_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wh_d1_outSpecified() As Boolean
        Get
            Return Me.wh_d1_outFieldSpecified
        End Get
        Set
            Me.wh_d1_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property somma_vhv_im() As Double
        Get
            Return Me.somma_vhv_imField
        End Get
        Set
            Me.somma_vhv_imField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property somma_vhv_imSpecified() As Boolean
        Get
            Return Me.somma_vhv_imFieldSpecified
        End Get
        Set
            Me.somma_vhv_imFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property somma_v_star_hv_im() As Double
        Get
            Return Me.somma_v_star_hv_imField
        End Get
        Set
            Me.somma_v_star_hv_imField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property somma_v_star_hv_imSpecified() As Boolean
        Get
            Return Me.somma_v_star_hv_imFieldSpecified
        End Get
        Set
            Me.somma_v_star_hv_imFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_th_d1() As Double
        Get
            Return Me.delta_th_d1Field
        End Get
        Set
            Me.delta_th_d1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property delta_th_d1Specified() As Boolean
        Get
            Return Me.delta_th_d1FieldSpecified
        End Get
        Set
            Me.delta_th_d1FieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaMensiliType))>  _
Public Class risultatiSistemaComuniMensiliType
    Inherits risultatiSistemaComuniType

    Private meseField As Integer

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
End Class
End Namespace
