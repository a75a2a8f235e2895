Namespace CENED_2_0
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     Serializable(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlType([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class generatoreEffettoJouleType
        Inherits generatoreType

        Private p_primo_gn_envField As Double

        Private p_primo_gn_envFieldSpecified As Boolean

        Private delta_theta_gn_testField As Double

        Private delta_theta_gn_testFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property p_primo_gn_env() As Double
            Get
                Return Me.p_primo_gn_envField
            End Get
            Set
                Me.p_primo_gn_envField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property p_primo_gn_envSpecified() As Boolean
            Get
                Return Me.p_primo_gn_envFieldSpecified
            End Get
            Set
                Me.p_primo_gn_envFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property delta_theta_gn_test() As Double
            Get
                Return Me.delta_theta_gn_testField
            End Get
            Set
                Me.delta_theta_gn_testField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property delta_theta_gn_testSpecified() As Boolean
            Get
                Return Me.delta_theta_gn_testFieldSpecified
            End Get
            Set
                Me.delta_theta_gn_testFieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 Serializable(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class pompaFreddoType
        Inherits generatoreType

        Private condizioniFunzionamentoField() As theta_sfType

        Private gueField As Double

        Private gueFieldSpecified As Boolean

        Private w_cField As Double

        Private t_fixField As Boolean

        Private t_fixFieldSpecified As Boolean

        Private cdField As Double

        Private cdFieldSpecified As Boolean

        Private eer_100Field As Double

        Private eer_100FieldSpecified As Boolean

        Private eer_75Field As Double

        Private eer_75FieldSpecified As Boolean

        Private eer_50Field As Double

        Private eer_50FieldSpecified As Boolean

        Private eer_25Field As Double

        Private eer_25FieldSpecified As Boolean

        Private eer_20Field As Double

        Private eer_20FieldSpecified As Boolean

        Private eer_15Field As Double

        Private eer_15FieldSpecified As Boolean

        Private eer_10Field As Double

        Private eer_10FieldSpecified As Boolean

        Private eer_5Field As Double

        Private eer_5FieldSpecified As Boolean

        Private eer_2Field As Double

        Private eer_2FieldSpecified As Boolean

        Private eer_1Field As Double

        Private eer_1FieldSpecified As Boolean

        Private aef_nField As Double

        Private aef_nFieldSpecified As Boolean

        Private d_1_1_v_ariaField As Integer

        Private d_1_1_v_ariaFieldSpecified As Boolean

        Private d_1_2Field As Boolean

        Private d_1_2FieldSpecified As Boolean

        Private d_1_2_l_tuboField As Double

        Private d_1_2_l_tuboFieldSpecified As Boolean

        Private d_1_3Field As Boolean

        Private d_1_3FieldSpecified As Boolean

        Private d_1_3_perc_q_nField As Double

        Private d_1_3_perc_q_nFieldSpecified As Boolean

        Private d_1_4Field As Boolean

        Private d_1_4FieldSpecified As Boolean

        Private d_1_4_perc_q_nField As Double

        Private d_1_4_perc_q_nFieldSpecified As Boolean

        Private d_2_1_v_ariaField As Integer

        Private d_2_1_v_ariaFieldSpecified As Boolean

        Private d_2_2Field As Boolean

        Private d_2_2FieldSpecified As Boolean

        Private d_2_2_l_tuboField As Double

        Private d_2_2_l_tuboFieldSpecified As Boolean

        Private d_2_3Field As Boolean

        Private d_2_3FieldSpecified As Boolean

        Private d_2_3_perc_q_nField As Double

        Private d_2_3_perc_q_nFieldSpecified As Boolean

        Private d_2_4Field As Boolean

        Private d_2_4FieldSpecified As Boolean

        Private d_2_4_perc_q_h2oField As Double

        Private d_2_4_perc_q_h2oFieldSpecified As Boolean

        Private d_2_4_fatt_sporcField As Double

        Private d_2_4_fatt_sporcFieldSpecified As Boolean

        Private d_2_5Field As Boolean

        Private d_2_5FieldSpecified As Boolean

        Private d_2_5_perc_glicoleField As Double

        Private d_2_5_perc_glicoleFieldSpecified As Boolean

        Private d_2_6Field As Boolean

        Private d_2_6FieldSpecified As Boolean

        Private d_3_1_delta_thetaField As Double

        Private d_3_1_delta_thetaFieldSpecified As Boolean

        Private d_3_1_fatt_sporcField As Double

        Private d_3_1_fatt_sporcFieldSpecified As Boolean

        Private d_3_2Field As Boolean

        Private d_3_2FieldSpecified As Boolean

        Private d_3_2_perc_glicoleField As Double

        Private d_3_2_perc_glicoleFieldSpecified As Boolean

        Private d_3_3Field As Boolean

        Private d_3_3FieldSpecified As Boolean

        Private d_3_3_perc_q_nField As Double

        Private d_3_3_perc_q_nFieldSpecified As Boolean

        Private d_3_4Field As Boolean

        Private d_3_4FieldSpecified As Boolean

        Private d_3_4_l_tuboField As Double

        Private d_3_4_l_tuboFieldSpecified As Boolean

        Private d_4_1_delta_thetaField As Double

        Private d_4_1_delta_thetaFieldSpecified As Boolean

        Private d_4_1_fatt_sporcField As Double

        Private d_4_1_fatt_sporcFieldSpecified As Boolean

        Private d_4_2Field As Boolean

        Private d_4_2FieldSpecified As Boolean

        Private d_4_2_perc_glicoleField As Double

        Private d_4_2_perc_glicoleFieldSpecified As Boolean

        Private d_4_3Field As Boolean

        Private d_4_3FieldSpecified As Boolean

        Private d_4_3_delta_thetaField As Double

        Private d_4_3_delta_thetaFieldSpecified As Boolean

        Private d_4_3_fatt_sporcField As Double

        Private d_4_3_fatt_sporcFieldSpecified As Boolean

        Private d_4_4Field As Boolean

        Private d_4_4FieldSpecified As Boolean

        Private d_4_4_perc_glicoleField As Double

        Private d_4_4_perc_glicoleFieldSpecified As Boolean

        Private d_4_5Field As Boolean

        Private d_4_5FieldSpecified As Boolean

        <System.Xml.Serialization.XmlArrayItemAttribute("theta_sf", IsNullable:=False)>
        Public Property condizioniFunzionamento() As theta_sfType()
            Get
                Return Me.condizioniFunzionamentoField
            End Get
            Set
                Me.condizioniFunzionamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property gue() As Double
            Get
                Return Me.gueField
            End Get
            Set
                Me.gueField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property gueSpecified() As Boolean
            Get
                Return Me.gueFieldSpecified
            End Get
            Set
                Me.gueFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property w_c() As Double
            Get
                Return Me.w_cField
            End Get
            Set
                Me.w_cField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property t_fix() As Boolean
            Get
                Return Me.t_fixField
            End Get
            Set
                Me.t_fixField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property t_fixSpecified() As Boolean
            Get
                Return Me.t_fixFieldSpecified
            End Get
            Set
                Me.t_fixFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property cd() As Double
            Get
                Return Me.cdField
            End Get
            Set
                Me.cdField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property cdSpecified() As Boolean
            Get
                Return Me.cdFieldSpecified
            End Get
            Set
                Me.cdFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_100() As Double
            Get
                Return Me.eer_100Field
            End Get
            Set
                Me.eer_100Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_100Specified() As Boolean
            Get
                Return Me.eer_100FieldSpecified
            End Get
            Set
                Me.eer_100FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_75() As Double
            Get
                Return Me.eer_75Field
            End Get
            Set
                Me.eer_75Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_75Specified() As Boolean
            Get
                Return Me.eer_75FieldSpecified
            End Get
            Set
                Me.eer_75FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_50() As Double
            Get
                Return Me.eer_50Field
            End Get
            Set
                Me.eer_50Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_50Specified() As Boolean
            Get
                Return Me.eer_50FieldSpecified
            End Get
            Set
                Me.eer_50FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_25() As Double
            Get
                Return Me.eer_25Field
            End Get
            Set
                Me.eer_25Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_25Specified() As Boolean
            Get
                Return Me.eer_25FieldSpecified
            End Get
            Set
                Me.eer_25FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_20() As Double
            Get
                Return Me.eer_20Field
            End Get
            Set
                Me.eer_20Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_20Specified() As Boolean
            Get
                Return Me.eer_20FieldSpecified
            End Get
            Set
                Me.eer_20FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_15() As Double
            Get
                Return Me.eer_15Field
            End Get
            Set
                Me.eer_15Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_15Specified() As Boolean
            Get
                Return Me.eer_15FieldSpecified
            End Get
            Set
                Me.eer_15FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_10() As Double
            Get
                Return Me.eer_10Field
            End Get
            Set
                Me.eer_10Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_10Specified() As Boolean
            Get
                Return Me.eer_10FieldSpecified
            End Get
            Set
                Me.eer_10FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_5() As Double
            Get
                Return Me.eer_5Field
            End Get
            Set
                Me.eer_5Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_5Specified() As Boolean
            Get
                Return Me.eer_5FieldSpecified
            End Get
            Set
                Me.eer_5FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_2() As Double
            Get
                Return Me.eer_2Field
            End Get
            Set
                Me.eer_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_2Specified() As Boolean
            Get
                Return Me.eer_2FieldSpecified
            End Get
            Set
                Me.eer_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eer_1() As Double
            Get
                Return Me.eer_1Field
            End Get
            Set
                Me.eer_1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eer_1Specified() As Boolean
            Get
                Return Me.eer_1FieldSpecified
            End Get
            Set
                Me.eer_1FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property aef_n() As Double
            Get
                Return Me.aef_nField
            End Get
            Set
                Me.aef_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property aef_nSpecified() As Boolean
            Get
                Return Me.aef_nFieldSpecified
            End Get
            Set
                Me.aef_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_1_v_aria() As Integer
            Get
                Return Me.d_1_1_v_ariaField
            End Get
            Set
                Me.d_1_1_v_ariaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_1_v_ariaSpecified() As Boolean
            Get
                Return Me.d_1_1_v_ariaFieldSpecified
            End Get
            Set
                Me.d_1_1_v_ariaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_2() As Boolean
            Get
                Return Me.d_1_2Field
            End Get
            Set
                Me.d_1_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_2Specified() As Boolean
            Get
                Return Me.d_1_2FieldSpecified
            End Get
            Set
                Me.d_1_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_2_l_tubo() As Double
            Get
                Return Me.d_1_2_l_tuboField
            End Get
            Set
                Me.d_1_2_l_tuboField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_2_l_tuboSpecified() As Boolean
            Get
                Return Me.d_1_2_l_tuboFieldSpecified
            End Get
            Set
                Me.d_1_2_l_tuboFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_3() As Boolean
            Get
                Return Me.d_1_3Field
            End Get
            Set
                Me.d_1_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_3Specified() As Boolean
            Get
                Return Me.d_1_3FieldSpecified
            End Get
            Set
                Me.d_1_3FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_3_perc_q_n() As Double
            Get
                Return Me.d_1_3_perc_q_nField
            End Get
            Set
                Me.d_1_3_perc_q_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_3_perc_q_nSpecified() As Boolean
            Get
                Return Me.d_1_3_perc_q_nFieldSpecified
            End Get
            Set
                Me.d_1_3_perc_q_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_4() As Boolean
            Get
                Return Me.d_1_4Field
            End Get
            Set
                Me.d_1_4Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_4Specified() As Boolean
            Get
                Return Me.d_1_4FieldSpecified
            End Get
            Set
                Me.d_1_4FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_1_4_perc_q_n() As Double
            Get
                Return Me.d_1_4_perc_q_nField
            End Get
            Set
                Me.d_1_4_perc_q_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_1_4_perc_q_nSpecified() As Boolean
            Get
                Return Me.d_1_4_perc_q_nFieldSpecified
            End Get
            Set
                Me.d_1_4_perc_q_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_1_v_aria() As Integer
            Get
                Return Me.d_2_1_v_ariaField
            End Get
            Set
                Me.d_2_1_v_ariaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_1_v_ariaSpecified() As Boolean
            Get
                Return Me.d_2_1_v_ariaFieldSpecified
            End Get
            Set
                Me.d_2_1_v_ariaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_2() As Boolean
            Get
                Return Me.d_2_2Field
            End Get
            Set
                Me.d_2_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_2Specified() As Boolean
            Get
                Return Me.d_2_2FieldSpecified
            End Get
            Set
                Me.d_2_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_2_l_tubo() As Double
            Get
                Return Me.d_2_2_l_tuboField
            End Get
            Set
                Me.d_2_2_l_tuboField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_2_l_tuboSpecified() As Boolean
            Get
                Return Me.d_2_2_l_tuboFieldSpecified
            End Get
            Set
                Me.d_2_2_l_tuboFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_3() As Boolean
            Get
                Return Me.d_2_3Field
            End Get
            Set
                Me.d_2_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_3Specified() As Boolean
            Get
                Return Me.d_2_3FieldSpecified
            End Get
            Set
                Me.d_2_3FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_3_perc_q_n() As Double
            Get
                Return Me.d_2_3_perc_q_nField
            End Get
            Set
                Me.d_2_3_perc_q_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_3_perc_q_nSpecified() As Boolean
            Get
                Return Me.d_2_3_perc_q_nFieldSpecified
            End Get
            Set
                Me.d_2_3_perc_q_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_4() As Boolean
            Get
                Return Me.d_2_4Field
            End Get
            Set
                Me.d_2_4Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_4Specified() As Boolean
            Get
                Return Me.d_2_4FieldSpecified
            End Get
            Set
                Me.d_2_4FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_4_perc_q_h2o() As Double
            Get
                Return Me.d_2_4_perc_q_h2oField
            End Get
            Set
                Me.d_2_4_perc_q_h2oField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_4_perc_q_h2oSpecified() As Boolean
            Get
                Return Me.d_2_4_perc_q_h2oFieldSpecified
            End Get
            Set
                Me.d_2_4_perc_q_h2oFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_4_fatt_sporc() As Double
            Get
                Return Me.d_2_4_fatt_sporcField
            End Get
            Set
                Me.d_2_4_fatt_sporcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_4_fatt_sporcSpecified() As Boolean
            Get
                Return Me.d_2_4_fatt_sporcFieldSpecified
            End Get
            Set
                Me.d_2_4_fatt_sporcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_5() As Boolean
            Get
                Return Me.d_2_5Field
            End Get
            Set
                Me.d_2_5Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_5Specified() As Boolean
            Get
                Return Me.d_2_5FieldSpecified
            End Get
            Set
                Me.d_2_5FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_5_perc_glicole() As Double
            Get
                Return Me.d_2_5_perc_glicoleField
            End Get
            Set
                Me.d_2_5_perc_glicoleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_5_perc_glicoleSpecified() As Boolean
            Get
                Return Me.d_2_5_perc_glicoleFieldSpecified
            End Get
            Set
                Me.d_2_5_perc_glicoleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_2_6() As Boolean
            Get
                Return Me.d_2_6Field
            End Get
            Set
                Me.d_2_6Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_2_6Specified() As Boolean
            Get
                Return Me.d_2_6FieldSpecified
            End Get
            Set
                Me.d_2_6FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_1_delta_theta() As Double
            Get
                Return Me.d_3_1_delta_thetaField
            End Get
            Set
                Me.d_3_1_delta_thetaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_1_delta_thetaSpecified() As Boolean
            Get
                Return Me.d_3_1_delta_thetaFieldSpecified
            End Get
            Set
                Me.d_3_1_delta_thetaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_1_fatt_sporc() As Double
            Get
                Return Me.d_3_1_fatt_sporcField
            End Get
            Set
                Me.d_3_1_fatt_sporcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_1_fatt_sporcSpecified() As Boolean
            Get
                Return Me.d_3_1_fatt_sporcFieldSpecified
            End Get
            Set
                Me.d_3_1_fatt_sporcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_2() As Boolean
            Get
                Return Me.d_3_2Field
            End Get
            Set
                Me.d_3_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_2Specified() As Boolean
            Get
                Return Me.d_3_2FieldSpecified
            End Get
            Set
                Me.d_3_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_2_perc_glicole() As Double
            Get
                Return Me.d_3_2_perc_glicoleField
            End Get
            Set
                Me.d_3_2_perc_glicoleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_2_perc_glicoleSpecified() As Boolean
            Get
                Return Me.d_3_2_perc_glicoleFieldSpecified
            End Get
            Set
                Me.d_3_2_perc_glicoleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_3() As Boolean
            Get
                Return Me.d_3_3Field
            End Get
            Set
                Me.d_3_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_3Specified() As Boolean
            Get
                Return Me.d_3_3FieldSpecified
            End Get
            Set
                Me.d_3_3FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_3_perc_q_n() As Double
            Get
                Return Me.d_3_3_perc_q_nField
            End Get
            Set
                Me.d_3_3_perc_q_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_3_perc_q_nSpecified() As Boolean
            Get
                Return Me.d_3_3_perc_q_nFieldSpecified
            End Get
            Set
                Me.d_3_3_perc_q_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_4() As Boolean
            Get
                Return Me.d_3_4Field
            End Get
            Set
                Me.d_3_4Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_4Specified() As Boolean
            Get
                Return Me.d_3_4FieldSpecified
            End Get
            Set
                Me.d_3_4FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_3_4_l_tubo() As Double
            Get
                Return Me.d_3_4_l_tuboField
            End Get
            Set
                Me.d_3_4_l_tuboField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_3_4_l_tuboSpecified() As Boolean
            Get
                Return Me.d_3_4_l_tuboFieldSpecified
            End Get
            Set
                Me.d_3_4_l_tuboFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_1_delta_theta() As Double
            Get
                Return Me.d_4_1_delta_thetaField
            End Get
            Set
                Me.d_4_1_delta_thetaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_1_delta_thetaSpecified() As Boolean
            Get
                Return Me.d_4_1_delta_thetaFieldSpecified
            End Get
            Set
                Me.d_4_1_delta_thetaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_1_fatt_sporc() As Double
            Get
                Return Me.d_4_1_fatt_sporcField
            End Get
            Set
                Me.d_4_1_fatt_sporcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_1_fatt_sporcSpecified() As Boolean
            Get
                Return Me.d_4_1_fatt_sporcFieldSpecified
            End Get
            Set
                Me.d_4_1_fatt_sporcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_2() As Boolean
            Get
                Return Me.d_4_2Field
            End Get
            Set
                Me.d_4_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_2Specified() As Boolean
            Get
                Return Me.d_4_2FieldSpecified
            End Get
            Set
                Me.d_4_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_2_perc_glicole() As Double
            Get
                Return Me.d_4_2_perc_glicoleField
            End Get
            Set
                Me.d_4_2_perc_glicoleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_2_perc_glicoleSpecified() As Boolean
            Get
                Return Me.d_4_2_perc_glicoleFieldSpecified
            End Get
            Set
                Me.d_4_2_perc_glicoleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_3() As Boolean
            Get
                Return Me.d_4_3Field
            End Get
            Set
                Me.d_4_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_3Specified() As Boolean
            Get
                Return Me.d_4_3FieldSpecified
            End Get
            Set
                Me.d_4_3FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_3_delta_theta() As Double
            Get
                Return Me.d_4_3_delta_thetaField
            End Get
            Set
                Me.d_4_3_delta_thetaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_3_delta_thetaSpecified() As Boolean
            Get
                Return Me.d_4_3_delta_thetaFieldSpecified
            End Get
            Set
                Me.d_4_3_delta_thetaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_3_fatt_sporc() As Double
            Get
                Return Me.d_4_3_fatt_sporcField
            End Get
            Set
                Me.d_4_3_fatt_sporcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_3_fatt_sporcSpecified() As Boolean
            Get
                Return Me.d_4_3_fatt_sporcFieldSpecified
            End Get
            Set
                Me.d_4_3_fatt_sporcFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_4() As Boolean
            Get
                Return Me.d_4_4Field
            End Get
            Set
                Me.d_4_4Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_4Specified() As Boolean
            Get
                Return Me.d_4_4FieldSpecified
            End Get
            Set
                Me.d_4_4FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_4_perc_glicole() As Double
            Get
                Return Me.d_4_4_perc_glicoleField
            End Get
            Set
                Me.d_4_4_perc_glicoleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_4_perc_glicoleSpecified() As Boolean
            Get
                Return Me.d_4_4_perc_glicoleFieldSpecified
            End Get
            Set
                Me.d_4_4_perc_glicoleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property d_4_5() As Boolean
            Get
                Return Me.d_4_5Field
            End Get
            Set
                Me.d_4_5Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property d_4_5Specified() As Boolean
            Get
                Return Me.d_4_5FieldSpecified
            End Get
            Set
                Me.d_4_5FieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
System.SerializableAttribute(),
System.Diagnostics.DebuggerStepThroughAttribute(),
System.ComponentModel.DesignerCategoryAttribute("code"),
System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class theta_sfType

        Private theta_pcField() As theta_pcType

        Private valField As Double

        <System.Xml.Serialization.XmlElementAttribute("theta_pc")>
        Public Property theta_pc() As theta_pcType()
            Get
                Return Me.theta_pcField
            End Get
            Set
                Me.theta_pcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property val() As Double
            Get
                Return Me.valField
            End Get
            Set
                Me.valField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class theta_pcType

        Private informazioniMacchinaField As informazioniMacchinaType

        Private valField As Double

        Public Property informazioniMacchina() As informazioniMacchinaType
            Get
                Return Me.informazioniMacchinaField
            End Get
            Set
                Me.informazioniMacchinaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property val() As Double
            Get
                Return Me.valField
            End Get
            Set
                Me.valField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
    System.SerializableAttribute(),
    System.Diagnostics.DebuggerStepThroughAttribute(),
    System.ComponentModel.DesignerCategoryAttribute("code"),
    System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class informazioniMacchinaType

        Private copField As Double

        Private phi_gn_nField As Double

        Private aefField As Double

        Private aefFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property cop() As Double
            Get
                Return Me.copField
            End Get
            Set
                Me.copField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_gn_n() As Double
            Get
                Return Me.phi_gn_nField
            End Get
            Set
                Me.phi_gn_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property aef() As Double
            Get
                Return Me.aefField
            End Get
            Set
                Me.aefField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property aefSpecified() As Boolean
            Get
                Return Me.aefFieldSpecified
            End Get
            Set
                Me.aefFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
