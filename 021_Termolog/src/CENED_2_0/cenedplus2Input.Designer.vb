Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class opacheOutputType
    
    Private datiMensiliField() As opacheMeseOutputType
    
    Private dField As Double
    
    Private rField As Double
    
    Private uField As Double
    
    Private m_areicaField As Double
    
    Private m_areicaFieldSpecified As Boolean
    
    Private r_primoField As Double
    
    Private r_primoFieldSpecified As Boolean
    
    Private l_1Field As Double
    
    Private l_1FieldSpecified As Boolean
    
    Private l_2Field As Double
    
    Private l_2FieldSpecified As Boolean
    
    Private l_isoField As Double
    
    Private l_isoFieldSpecified As Boolean
    
    Private r_isoField As Double
    
    Private r_isoFieldSpecified As Boolean
    
    Private lambda_isoField As Double
    
    Private lambda_isoFieldSpecified As Boolean
    
    Private mod_UpField As Double
    
    Private mod_UpFieldSpecified As Boolean
    
    Private delta_t_UpField As Double
    
    Private delta_t_UpFieldSpecified As Boolean
    
    Private fField As Double
    
    Private fFieldSpecified As Boolean
    
    Private mod_YIIField As Double
    
    Private mod_YIIFieldSpecified As Boolean
    
    Private delta_t_YIIField As Double
    
    Private delta_t_YIIFieldSpecified As Boolean
    
    Private mod_YEEField As Double
    
    Private mod_YEEFieldSpecified As Boolean
    
    Private delta_t_YEEField As Double
    
    Private delta_t_YEEFieldSpecified As Boolean
    
    Private k_iField As Double
    
    Private k_iFieldSpecified As Boolean
    
    Private k_eField As Double
    
    Private k_eFieldSpecified As Boolean
    
    Private k_intField As Double
    
    Private k_intFieldSpecified As Boolean
    
    Private k_i_Z1effField As Double
    
    Private k_i_Z1effFieldSpecified As Boolean
    
    Private k_i_Z2effField As Double
    
    Private k_i_Z2effFieldSpecified As Boolean
    
    Private eta_vField As Double
    
    Private eta_vFieldSpecified As Boolean
    
    Private u_teField As Double
    
    Private u_teFieldSpecified As Boolean
    
    Private r_al_kField As Double
    
    Private r_al_kFieldSpecified As Boolean
    
    Private r_eField As Double
    
    Private r_eFieldSpecified As Boolean
    
    Private r_iField As Double
    
    Private r_iFieldSpecified As Boolean
    
    Private u_eField As Double
    
    Private u_eFieldSpecified As Boolean
    
    Private u_iField As Double
    
    Private u_iFieldSpecified As Boolean
    
    Private k_swField As Double
    
    Private k_swFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
    Public Property datiMensili() As opacheMeseOutputType()
        Get
            Return Me.datiMensiliField
        End Get
        Set
            Me.datiMensiliField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property d() As Double
        Get
            Return Me.dField
        End Get
        Set
            Me.dField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r() As Double
        Get
            Return Me.rField
        End Get
        Set
            Me.rField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u() As Double
        Get
            Return Me.uField
        End Get
        Set
            Me.uField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property m_areica() As Double
        Get
            Return Me.m_areicaField
        End Get
        Set
            Me.m_areicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property m_areicaSpecified() As Boolean
        Get
            Return Me.m_areicaFieldSpecified
        End Get
        Set
            Me.m_areicaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_primo() As Double
        Get
            Return Me.r_primoField
        End Get
        Set
            Me.r_primoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_primoSpecified() As Boolean
        Get
            Return Me.r_primoFieldSpecified
        End Get
        Set
            Me.r_primoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property l_1() As Double
        Get
            Return Me.l_1Field
        End Get
        Set
            Me.l_1Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property l_1Specified() As Boolean
        Get
            Return Me.l_1FieldSpecified
        End Get
        Set
            Me.l_1FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property l_2() As Double
        Get
            Return Me.l_2Field
        End Get
        Set
            Me.l_2Field = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property l_2Specified() As Boolean
        Get
            Return Me.l_2FieldSpecified
        End Get
        Set
            Me.l_2FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property l_iso() As Double
        Get
            Return Me.l_isoField
        End Get
        Set
            Me.l_isoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property l_isoSpecified() As Boolean
        Get
            Return Me.l_isoFieldSpecified
        End Get
        Set
            Me.l_isoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_iso() As Double
        Get
            Return Me.r_isoField
        End Get
        Set
            Me.r_isoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_isoSpecified() As Boolean
        Get
            Return Me.r_isoFieldSpecified
        End Get
        Set
            Me.r_isoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property lambda_iso() As Double
        Get
            Return Me.lambda_isoField
        End Get
        Set
            Me.lambda_isoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lambda_isoSpecified() As Boolean
        Get
            Return Me.lambda_isoFieldSpecified
        End Get
        Set
            Me.lambda_isoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mod_Up() As Double
        Get
            Return Me.mod_UpField
        End Get
        Set
            Me.mod_UpField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property mod_UpSpecified() As Boolean
        Get
            Return Me.mod_UpFieldSpecified
        End Get
        Set
            Me.mod_UpFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_t_Up() As Double
        Get
            Return Me.delta_t_UpField
        End Get
        Set
            Me.delta_t_UpField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_t_UpSpecified() As Boolean
        Get
            Return Me.delta_t_UpFieldSpecified
        End Get
        Set
            Me.delta_t_UpFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f() As Double
        Get
            Return Me.fField
        End Get
        Set
            Me.fField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fSpecified() As Boolean
        Get
            Return Me.fFieldSpecified
        End Get
        Set
            Me.fFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mod_YII() As Double
        Get
            Return Me.mod_YIIField
        End Get
        Set
            Me.mod_YIIField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property mod_YIISpecified() As Boolean
        Get
            Return Me.mod_YIIFieldSpecified
        End Get
        Set
            Me.mod_YIIFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_t_YII() As Double
        Get
            Return Me.delta_t_YIIField
        End Get
        Set
            Me.delta_t_YIIField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_t_YIISpecified() As Boolean
        Get
            Return Me.delta_t_YIIFieldSpecified
        End Get
        Set
            Me.delta_t_YIIFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mod_YEE() As Double
        Get
            Return Me.mod_YEEField
        End Get
        Set
            Me.mod_YEEField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property mod_YEESpecified() As Boolean
        Get
            Return Me.mod_YEEFieldSpecified
        End Get
        Set
            Me.mod_YEEFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_t_YEE() As Double
        Get
            Return Me.delta_t_YEEField
        End Get
        Set
            Me.delta_t_YEEField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_t_YEESpecified() As Boolean
        Get
            Return Me.delta_t_YEEFieldSpecified
        End Get
        Set
            Me.delta_t_YEEFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_i() As Double
        Get
            Return Me.k_iField
        End Get
        Set
            Me.k_iField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_iSpecified() As Boolean
        Get
            Return Me.k_iFieldSpecified
        End Get
        Set
            Me.k_iFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_e() As Double
        Get
            Return Me.k_eField
        End Get
        Set
            Me.k_eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_eSpecified() As Boolean
        Get
            Return Me.k_eFieldSpecified
        End Get
        Set
            Me.k_eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_int() As Double
        Get
            Return Me.k_intField
        End Get
        Set
            Me.k_intField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_intSpecified() As Boolean
        Get
            Return Me.k_intFieldSpecified
        End Get
        Set
            Me.k_intFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_i_Z1eff() As Double
        Get
            Return Me.k_i_Z1effField
        End Get
        Set
            Me.k_i_Z1effField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_i_Z1effSpecified() As Boolean
        Get
            Return Me.k_i_Z1effFieldSpecified
        End Get
        Set
            Me.k_i_Z1effFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_i_Z2eff() As Double
        Get
            Return Me.k_i_Z2effField
        End Get
        Set
            Me.k_i_Z2effField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_i_Z2effSpecified() As Boolean
        Get
            Return Me.k_i_Z2effFieldSpecified
        End Get
        Set
            Me.k_i_Z2effFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_v() As Double
        Get
            Return Me.eta_vField
        End Get
        Set
            Me.eta_vField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_vSpecified() As Boolean
        Get
            Return Me.eta_vFieldSpecified
        End Get
        Set
            Me.eta_vFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_te() As Double
        Get
            Return Me.u_teField
        End Get
        Set
            Me.u_teField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_teSpecified() As Boolean
        Get
            Return Me.u_teFieldSpecified
        End Get
        Set
            Me.u_teFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_al_k() As Double
        Get
            Return Me.r_al_kField
        End Get
        Set
            Me.r_al_kField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_al_kSpecified() As Boolean
        Get
            Return Me.r_al_kFieldSpecified
        End Get
        Set
            Me.r_al_kFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_e() As Double
        Get
            Return Me.r_eField
        End Get
        Set
            Me.r_eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_eSpecified() As Boolean
        Get
            Return Me.r_eFieldSpecified
        End Get
        Set
            Me.r_eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_i() As Double
        Get
            Return Me.r_iField
        End Get
        Set
            Me.r_iField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_iSpecified() As Boolean
        Get
            Return Me.r_iFieldSpecified
        End Get
        Set
            Me.r_iFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_e() As Double
        Get
            Return Me.u_eField
        End Get
        Set
            Me.u_eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_eSpecified() As Boolean
        Get
            Return Me.u_eFieldSpecified
        End Get
        Set
            Me.u_eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_i() As Double
        Get
            Return Me.u_iField
        End Get
        Set
            Me.u_iField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_iSpecified() As Boolean
        Get
            Return Me.u_iFieldSpecified
        End Get
        Set
            Me.u_iFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_sw() As Double
        Get
            Return Me.k_swField
        End Get
        Set
            Me.k_swField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_swSpecified() As Boolean
        Get
            Return Me.k_swFieldSpecified
        End Get
        Set
            Me.k_swFieldSpecified = value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class opacheMeseOutputType
    
    Private meseField As Integer
    
    Private u_trombeField As Double
    
    Private u_trombeFieldSpecified As Boolean
    
    Private q_ht_alField As Double
    
    Private q_ht_alFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_trombe() As Double
        Get
            Return Me.u_trombeField
        End Get
        Set
            Me.u_trombeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_trombeSpecified() As Boolean
        Get
            Return Me.u_trombeFieldSpecified
        End Get
        Set
            Me.u_trombeFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_ht_al() As Double
        Get
            Return Me.q_ht_alField
        End Get
        Set
            Me.q_ht_alField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_ht_alSpecified() As Boolean
        Get
            Return Me.q_ht_alFieldSpecified
        End Get
        Set
            Me.q_ht_alFieldSpecified = value
        End Set
    End Property
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class terrenoServiceType
    
    Private inputField As terrenoInputType
    
    Private outputField As terrenoOutputType
    
    Private idField As Integer
    
    Public Property input() As terrenoInputType
        Get
            Return Me.inputField
        End Get
        Set
            Me.inputField = value
        End Set
    End Property
    
    Public Property output() As terrenoOutputType
        Get
            Return Me.outputField
        End Get
        Set
            Me.outputField = value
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
    
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class terrenoInputType
    
    Private nomeField As String
    
    Private codiceField As String
    
    Private tipoElementoField As Integer
    
    Private pField As Double
    
    Private aField As Double
    
    Private lambda_gField As Double
    
    Private rifOpacheGfField As Integer
    
    Private rifOpacheGfFieldSpecified As Boolean
    
    Private r_gfField As Double
    
    Private r_gfFieldSpecified As Boolean
    
    Private tipoIsolamentoField As Integer
    
    Private d_nField As Double
    
    Private d_nFieldSpecified As Boolean
    
    Private dField As Double
    
    Private dFieldSpecified As Boolean
    
    Private lambda_nField As Double
    
    Private lambda_nFieldSpecified As Boolean
    
    Private flagPerLocaleField As Boolean
    
    Private a_eField As Double
    
    Private a_eFieldSpecified As Boolean
    
    Private b_eField As Double
    
    Private b_eFieldSpecified As Boolean
    
    Private w_wField As Double
    
    Private w_wFieldSpecified As Boolean
    
    Private zField As Double
    
    Private zFieldSpecified As Boolean
    
    Private k_i_pavField As Double
    
    Private k_i_pavFieldSpecified As Boolean
    
    Private k_i_parField As Double
    
    Private k_i_parFieldSpecified As Boolean
    
    Private rifOpacheGwField As Integer
    
    Private rifOpacheGwFieldSpecified As Boolean
    
    Private r_gwField As Double
    
    Private r_gwFieldSpecified As Boolean
    
    Private w_gwField As Double
    
    Private w_gwFieldSpecified As Boolean
    
    Private rifOpacheWField As Integer
    
    Private rifOpacheWFieldSpecified As Boolean
    
    Private u_wField As Double
    
    Private u_wFieldSpecified As Boolean
    
    Private hField As Double
    
    Private hFieldSpecified As Boolean
    
    Private rifOpacheFField As Integer
    
    Private rifOpacheFFieldSpecified As Boolean
    
    Private u_fField As Double
    
    Private u_fFieldSpecified As Boolean
    
    Private epsilonField As Double
    
    Private epsilonFieldSpecified As Boolean
    
    Private tipoF_wField As Integer
    
    Private tipoF_wFieldSpecified As Boolean
    
    Private vField As Double
    
    Private vFieldSpecified As Boolean
    
    Private nField As Double
    
    Private nFieldSpecified As Boolean
    
    Private volumeField As Double
    
    Private volumeFieldSpecified As Boolean
    
    Private z_hField As Double
    
    Private z_hFieldSpecified As Boolean
    
    Private a_rField As Double
    
    Private a_rFieldSpecified As Boolean
    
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
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoElemento() As Integer
        Get
            Return Me.tipoElementoField
        End Get
        Set
            Me.tipoElementoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property p() As Double
        Get
            Return Me.pField
        End Get
        Set
            Me.pField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a() As Double
        Get
            Return Me.aField
        End Get
        Set
            Me.aField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property lambda_g() As Double
        Get
            Return Me.lambda_gField
        End Get
        Set
            Me.lambda_gField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOpacheGf() As Integer
        Get
            Return Me.rifOpacheGfField
        End Get
        Set
            Me.rifOpacheGfField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOpacheGfSpecified() As Boolean
        Get
            Return Me.rifOpacheGfFieldSpecified
        End Get
        Set
            Me.rifOpacheGfFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_gf() As Double
        Get
            Return Me.r_gfField
        End Get
        Set
            Me.r_gfField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_gfSpecified() As Boolean
        Get
            Return Me.r_gfFieldSpecified
        End Get
        Set
            Me.r_gfFieldSpecified = value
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
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property d_n() As Double
        Get
            Return Me.d_nField
        End Get
        Set
            Me.d_nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property d_nSpecified() As Boolean
        Get
            Return Me.d_nFieldSpecified
        End Get
        Set
            Me.d_nFieldSpecified = value
        End Set
    End Property
    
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
    Public Property lambda_n() As Double
        Get
            Return Me.lambda_nField
        End Get
        Set
            Me.lambda_nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property lambda_nSpecified() As Boolean
        Get
            Return Me.lambda_nFieldSpecified
        End Get
        Set
            Me.lambda_nFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property flagPerLocale() As Boolean
        Get
            Return Me.flagPerLocaleField
        End Get
        Set
            Me.flagPerLocaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_e() As Double
        Get
            Return Me.a_eField
        End Get
        Set
            Me.a_eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property a_eSpecified() As Boolean
        Get
            Return Me.a_eFieldSpecified
        End Get
        Set
            Me.a_eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property b_e() As Double
        Get
            Return Me.b_eField
        End Get
        Set
            Me.b_eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property b_eSpecified() As Boolean
        Get
            Return Me.b_eFieldSpecified
        End Get
        Set
            Me.b_eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_w() As Double
        Get
            Return Me.w_wField
        End Get
        Set
            Me.w_wField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_wSpecified() As Boolean
        Get
            Return Me.w_wFieldSpecified
        End Get
        Set
            Me.w_wFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property z() As Double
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
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_i_pav() As Double
        Get
            Return Me.k_i_pavField
        End Get
        Set
            Me.k_i_pavField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_i_pavSpecified() As Boolean
        Get
            Return Me.k_i_pavFieldSpecified
        End Get
        Set
            Me.k_i_pavFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property k_i_par() As Double
        Get
            Return Me.k_i_parField
        End Get
        Set
            Me.k_i_parField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property k_i_parSpecified() As Boolean
        Get
            Return Me.k_i_parFieldSpecified
        End Get
        Set
            Me.k_i_parFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOpacheGw() As Integer
        Get
            Return Me.rifOpacheGwField
        End Get
        Set
            Me.rifOpacheGwField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOpacheGwSpecified() As Boolean
        Get
            Return Me.rifOpacheGwFieldSpecified
        End Get
        Set
            Me.rifOpacheGwFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property r_gw() As Double
        Get
            Return Me.r_gwField
        End Get
        Set
            Me.r_gwField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property r_gwSpecified() As Boolean
        Get
            Return Me.r_gwFieldSpecified
        End Get
        Set
            Me.r_gwFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_gw() As Double
        Get
            Return Me.w_gwField
        End Get
        Set
            Me.w_gwField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_gwSpecified() As Boolean
        Get
            Return Me.w_gwFieldSpecified
        End Get
        Set
            Me.w_gwFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOpacheW() As Integer
        Get
            Return Me.rifOpacheWField
        End Get
        Set
            Me.rifOpacheWField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOpacheWSpecified() As Boolean
        Get
            Return Me.rifOpacheWFieldSpecified
        End Get
        Set
            Me.rifOpacheWFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_w() As Double
        Get
            Return Me.u_wField
        End Get
        Set
            Me.u_wField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_wSpecified() As Boolean
        Get
            Return Me.u_wFieldSpecified
        End Get
        Set
            Me.u_wFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h() As Double
        Get
            Return Me.hField
        End Get
        Set
            Me.hField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property hSpecified() As Boolean
        Get
            Return Me.hFieldSpecified
        End Get
        Set
            Me.hFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifOpacheF() As Integer
        Get
            Return Me.rifOpacheFField
        End Get
        Set
            Me.rifOpacheFField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifOpacheFSpecified() As Boolean
        Get
            Return Me.rifOpacheFFieldSpecified
        End Get
        Set
            Me.rifOpacheFFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property u_f() As Double
        Get
            Return Me.u_fField
        End Get
        Set
            Me.u_fField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property u_fSpecified() As Boolean
        Get
            Return Me.u_fFieldSpecified
        End Get
        Set
            Me.u_fFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property epsilon() As Double
        Get
            Return Me.epsilonField
        End Get
        Set
            Me.epsilonField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property epsilonSpecified() As Boolean
        Get
            Return Me.epsilonFieldSpecified
        End Get
        Set
            Me.epsilonFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoF_w() As Integer
        Get
            Return Me.tipoF_wField
        End Get
        Set
            Me.tipoF_wField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoF_wSpecified() As Boolean
        Get
            Return Me.tipoF_wFieldSpecified
        End Get
        Set
            Me.tipoF_wFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property v() As Double
        Get
            Return Me.vField
        End Get
        Set
            Me.vField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property vSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set
            Me.vFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property n() As Double
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property nSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set
            Me.nFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property volume() As Double
        Get
            Return Me.volumeField
        End Get
        Set
            Me.volumeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property volumeSpecified() As Boolean
        Get
            Return Me.volumeFieldSpecified
        End Get
        Set
            Me.volumeFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property z_h() As Double
        Get
            Return Me.z_hField
        End Get
        Set
            Me.z_hField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property z_hSpecified() As Boolean
        Get
            Return Me.z_hFieldSpecified
        End Get
        Set
            Me.z_hFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property a_r() As Double
        Get
            Return Me.a_rField
        End Get
        Set
            Me.a_rField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property a_rSpecified() As Boolean
        Get
            Return Me.a_rFieldSpecified
        End Get
        Set
            Me.a_rFieldSpecified = value
        End Set
    End Property
    
End Class

End Namespace
