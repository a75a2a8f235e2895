Option Strict Off
Option Explicit On

Namespace CENED_2_0

    '''<remarks/>
    <System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaNonClimatizzataType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSerraSolareType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaComuniType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafComuniMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRafMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentComuniMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaTraspMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscComuniMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaRiscMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaComuniMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaAltraClimatizzazioneType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiRaggruppamentoType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaTraspType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTuboType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaVentType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRafType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTerminaleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiReteTerziariaType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTipoTerminaleType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRiscType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiComuniMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSubalternoMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRafMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRiscMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaAcsMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTerminaleMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiReteTerziariaMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTipoTerminaleMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiRaggruppamentoMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGlobaliMensiliType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaAcsType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSubalternoType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGlobaliType)),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public MustInherit Class risultatiComuniType

        Private q_nw_mField As Double
        Private q_nw_mFieldSpecified As Boolean
        Private q_nh_humField As Double
        Private q_nh_humFieldSpecified As Boolean
        Private q_nh_dhumField As Double
        Private q_nh_dhumFieldSpecified As Boolean
        Private g_v_per_pField As Double
        Private g_v_per_pFieldSpecified As Boolean
        Private q_nh_hum_oraField As Double
        Private q_nh_hum_oraFieldSpecified As Boolean
        Private q_nh_dhum_oraField As Double
        Private q_nh_dhum_oraFieldSpecified As Boolean
        Private q_n_h_frazField As Double
        Private q_n_h_frazFieldSpecified As Boolean
        Private delta_t_hField As Double
        Private delta_t_hFieldSpecified As Boolean
        Private delta_t_h_ventField As Double
        Private delta_t_h_ventFieldSpecified As Boolean
        Private q_n_h_adj_frazField As Double
        Private q_n_h_adj_frazFieldSpecified As Boolean
        Private delta_t_h_adjField As Double
        Private delta_t_h_adjFieldSpecified As Boolean
        Private q_n_c_frazField As Double
        Private q_n_c_frazFieldSpecified As Boolean
        Private delta_t_cField As Double
        Private delta_t_cFieldSpecified As Boolean
        Private q_n_c_adj_frazField As Double
        Private q_n_c_adj_frazFieldSpecified As Boolean
        Private delta_t_c_adjField As Double
        Private delta_t_c_adjFieldSpecified As Boolean
        Private gamma_h_adjField As Double
        Private gamma_h_adjFieldSpecified As Boolean
        Private a_cField As Double
        Private a_cFieldSpecified As Boolean
        Private a_c_adjField As Double
        Private a_c_adjFieldSpecified As Boolean
        Private gamma_cField As Double
        Private gamma_cFieldSpecified As Boolean
        Private gamma_c_adjField As Double
        Private gamma_c_adjFieldSpecified As Boolean
        Private eta_l_cField As Double
        Private eta_l_cFieldSpecified As Boolean
        Private eta_l_c_adjField As Double
        Private eta_l_c_adjFieldSpecified As Boolean
        Private eta_g_h_adjField As Double
        Private eta_g_h_adjFieldSpecified As Boolean
        Private eh_del_gas_no_impField As Double
        Private eh_del_gas_no_impFieldSpecified As Boolean
        Private ew_del_gas_no_impField As Double
        Private ew_del_gas_no_impFieldSpecified As Boolean
        Private qh_gn_out_no_impField As Double
        Private qh_gn_out_no_impFieldSpecified As Boolean
        Private qw_gn_out_no_impField As Double
        Private qw_gn_out_no_impFieldSpecified As Boolean
        Private sum_qz_rl1Field As Double
        Private sum_qz_rl1FieldSpecified As Boolean
        Private qw_s_in_zField As Double
        Private qw_s_in_zFieldSpecified As Boolean
        Private qw_s_in_z_siField As Double
        Private qw_s_in_z_siFieldSpecified As Boolean
        Private ww_ds_zField As Double
        Private ww_ds_zFieldSpecified As Boolean
        Private wl_mField As Double
        Private wl_mFieldSpecified As Boolean
        Private wp_mField As Double
        Private wp_mFieldSpecified As Boolean
        Private wl_in_int_mField As Double
        Private wl_in_int_mFieldSpecified As Boolean
        Private wl_in_est_mField As Double
        Private wl_in_est_mFieldSpecified As Boolean
        Private wl_in_mField As Double
        Private wl_in_mFieldSpecified As Boolean
        Private wn_punto_calcField As Double
        Private wn_punto_calcFieldSpecified As Boolean
        Private qz_rl_2hpField As Double
        Private qz_rl_2hpFieldSpecified As Boolean
        Private qz_rl_2caldField As Double
        Private qz_rl_2caldFieldSpecified As Boolean
        Private qh_s_lsField As Double
        Private qh_s_lsFieldSpecified As Boolean
        Private qh_rl_sField As Double
        Private qh_rl_sFieldSpecified As Boolean
        Private sum_va_sup_h_jField As Double
        Private sum_va_sup_h_jFieldSpecified As Boolean
        Private phi_n_jField As Double
        Private phi_n_jFieldSpecified As Boolean
        Private sum_vv_avField As Double
        Private sum_vv_avFieldSpecified As Boolean
        Private f_jField As Double
        Private f_jFieldSpecified As Boolean
        Private delta_th_adjField As Double
        Private delta_th_adjFieldSpecified As Boolean
        Private qstar_nh_adj_i_jField As Double
        Private qstar_nh_adj_i_jFieldSpecified As Boolean
        Private fc_e_i_jField As Double
        Private fc_e_i_jFieldSpecified As Boolean
        Private eta_e_xField As Double
        Private eta_e_xFieldSpecified As Boolean
        Private qh_e_ls_i_jField As Double
        Private qh_e_ls_i_jFieldSpecified As Boolean
        Private wh_e_i_jField As Double
        Private wh_e_i_jFieldSpecified As Boolean
        Private qh_e_in_i_jField As Double
        Private qh_e_in_i_jFieldSpecified As Boolean
        Private phi_em_des_d2Field As Double
        Private phi_em_des_d2FieldSpecified As Boolean
        Private phi_em_des_d3Field As Double
        Private phi_em_des_d3FieldSpecified As Boolean
        Private phi_em_desField As Double
        Private phi_em_desFieldSpecified As Boolean
        Private theta_im_des_iField As Double
        Private theta_im_des_iFieldSpecified As Boolean
        Private tempProgettoAriaImmissioneField As Double
        Private tempProgettoAriaImmissioneFieldSpecified As Boolean
        Private sum_va_sup_c_jField As Double
        Private sum_va_sup_c_jFieldSpecified As Boolean
        Private qstar_nc_adj_i_jField As Double
        Private qstar_nc_adj_i_jFieldSpecified As Boolean
        Private qc_e_ls_i_jField As Double
        Private qc_e_ls_i_jFieldSpecified As Boolean
        Private wc_e_i_jField As Double
        Private wc_e_i_jFieldSpecified As Boolean
        Private qc_e_in_i_jField As Double
        Private qc_e_in_i_jFieldSpecified As Boolean
        Private qh_s_in_zField As Double
        Private qh_s_in_zFieldSpecified As Boolean
        Private wh_s_in_zField As Double
        Private wh_s_in_zFieldSpecified As Boolean
        Private f_si_risc_zField As Double
        Private f_si_risc_zFieldSpecified As Boolean
        Private qd3_ls_h_totField As Double
        Private qd3_ls_h_totFieldSpecified As Boolean
        Private qh_rl_d3_totField As Double
        Private qh_rl_d3_totFieldSpecified As Boolean
        Private wh_d3_totField As Double
        Private wh_d3_totFieldSpecified As Boolean
        Private qd2_ls_hField As Double
        Private qd2_ls_hFieldSpecified As Boolean
        Private qh_rl_d2Field As Double
        Private qh_rl_d2FieldSpecified As Boolean
        Private wh_d2Field As Double
        Private wh_d2FieldSpecified As Boolean
        Private qh_rl_d3Field As Double
        Private qh_rl_d3FieldSpecified As Boolean
        Private qd3_ls_hField As Double
        Private qd3_ls_hFieldSpecified As Boolean
        Private wh_d3Field As Double
        Private wh_d3FieldSpecified As Boolean
        Private qh_d1_out_zField As Double
        Private qh_d1_out_zFieldSpecified As Boolean
        Private wh_e_zField As Double
        Private wh_e_zFieldSpecified As Boolean
        Private qh_d_tab_ls_zField As Double
        Private qh_d_tab_ls_zFieldSpecified As Boolean
        Private wh_d1_tab_zField As Double
        Private wh_d1_tab_zFieldSpecified As Boolean
        Private qstar_nh_s_adj_i_jField As Double
        Private qstar_nh_s_adj_i_jFieldSpecified As Boolean
        Private qha_da2_inField As Double
        Private qha_da2_inFieldSpecified As Boolean
        Private qca_da2_inField As Double
        Private qca_da2_inFieldSpecified As Boolean
        Private qc_rl_d3Field As Double
        Private qc_rl_d3FieldSpecified As Boolean
        Private qc_s_in_zField As Double
        Private qc_s_in_zFieldSpecified As Boolean
        Private wc_s_in_zField As Double
        Private wc_s_in_zFieldSpecified As Boolean
        Private beta_kField As Double
        Private beta_kFieldSpecified As Boolean
        Private theta_im_avField As Double
        Private theta_im_avFieldSpecified As Boolean
        Private v_hv_imField As Double
        Private v_hv_imFieldSpecified As Boolean
        Private v_star_hv_imField As Double
        Private v_star_hv_imFieldSpecified As Boolean
        Private q_ha_da1_ls_iField As Double
        Private q_ha_da1_ls_iFieldSpecified As Boolean
        Private v_star_cv_imField As Double
        Private v_star_cv_imFieldSpecified As Boolean
        Private q_ca_da1_ls_iField As Double
        Private q_ca_da1_ls_iFieldSpecified As Boolean
        Private f_si_raf_zField As Double
        Private f_si_raf_zFieldSpecified As Boolean
        Private qc_d_tab_ls_zField As Double
        Private qc_d_tab_ls_zFieldSpecified As Boolean
        Private qstar_nc_s_adj_i_jField As Double
        Private qstar_nc_s_adj_i_jFieldSpecified As Boolean
        Private wv_in_zField As Double
        Private wv_in_zFieldSpecified As Boolean
        Private wv_in_ape_zField As Double
        Private wv_in_ape_zFieldSpecified As Boolean
        Private wt_in_zField As Double
        Private wt_in_zFieldSpecified As Boolean
        Private w_v_rif_zField As Double
        Private w_v_rif_zFieldSpecified As Boolean
        Private qz_rl_2stgField As Double
        Private qz_rl_2stgFieldSpecified As Boolean
        Private theta_d3_avField As Double
        Private theta_d3_avFieldSpecified As Boolean
        Private fc_em_avField As Double
        Private fc_em_avFieldSpecified As Boolean
        Private theta_d2_avField As Double
        Private theta_d2_avFieldSpecified As Boolean
        Private fc_em_av_iField As Double
        Private fc_em_av_iFieldSpecified As Boolean
        Private theta_d1_f_avField As Double
        Private theta_d1_f_avFieldSpecified As Boolean
        Private theta_d1_r_avField As Double
        Private theta_d1_r_avFieldSpecified As Boolean
        Private rseField As Double
        Private rseFieldSpecified As Boolean
        Private theta_d3_r_avField As Double
        Private theta_d3_r_avFieldSpecified As Boolean
        Private theta_d2_r_avField As Double
        Private theta_d2_r_avFieldSpecified As Boolean
        Private theta_emt_rField As Double
        Private theta_emt_rFieldSpecified As Boolean
        Private w_ca_da_puntoField As Double
        Private w_ca_da_puntoFieldSpecified As Boolean
        Private f_c_v_c_maxField As Double
        Private f_c_v_c_maxFieldSpecified As Boolean
        Private beta_k_maxField As Double
        Private beta_k_maxFieldSpecified As Boolean
        Private f_c_v_h_maxField As Double
        Private f_c_v_h_maxFieldSpecified As Boolean
        Private ep_gl_ren_convField As Double
        Private ep_gl_ren_convFieldSpecified As Boolean
        Private ep_gl_nren_convField As Double
        Private ep_gl_nren_convFieldSpecified As Boolean
        Private ep_gl_nren_rif_convField As Double
        Private ep_gl_nren_rif_convFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_nw_m() As Double
            Get
                Return Me.q_nw_mField
            End Get
            Set
                Me.q_nw_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_nw_mSpecified() As Boolean
            Get
                Return Me.q_nw_mFieldSpecified
            End Get
            Set
                Me.q_nw_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_nh_hum() As Double
            Get
                Return Me.q_nh_humField
            End Get
            Set
                Me.q_nh_humField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_nh_humSpecified() As Boolean
            Get
                Return Me.q_nh_humFieldSpecified
            End Get
            Set
                Me.q_nh_humFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_nh_dhum() As Double
            Get
                Return Me.q_nh_dhumField
            End Get
            Set
                Me.q_nh_dhumField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_nh_dhumSpecified() As Boolean
            Get
                Return Me.q_nh_dhumFieldSpecified
            End Get
            Set
                Me.q_nh_dhumFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_v_per_p() As Double
            Get
                Return Me.g_v_per_pField
            End Get
            Set
                Me.g_v_per_pField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_v_per_pSpecified() As Boolean
            Get
                Return Me.g_v_per_pFieldSpecified
            End Get
            Set
                Me.g_v_per_pFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_nh_hum_ora() As Double
            Get
                Return Me.q_nh_hum_oraField
            End Get
            Set
                Me.q_nh_hum_oraField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_nh_hum_oraSpecified() As Boolean
            Get
                Return Me.q_nh_hum_oraFieldSpecified
            End Get
            Set
                Me.q_nh_hum_oraFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_nh_dhum_ora() As Double
            Get
                Return Me.q_nh_dhum_oraField
            End Get
            Set
                Me.q_nh_dhum_oraField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_nh_dhum_oraSpecified() As Boolean
            Get
                Return Me.q_nh_dhum_oraFieldSpecified
            End Get
            Set
                Me.q_nh_dhum_oraFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_n_h_fraz() As Double
            Get
                Return Me.q_n_h_frazField
            End Get
            Set
                Me.q_n_h_frazField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_n_h_frazSpecified() As Boolean
            Get
                Return Me.q_n_h_frazFieldSpecified
            End Get
            Set
                Me.q_n_h_frazFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_t_h() As Double
            Get
                Return Me.delta_t_hField
            End Get
            Set
                Me.delta_t_hField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_t_hSpecified() As Boolean
            Get
                Return Me.delta_t_hFieldSpecified
            End Get
            Set
                Me.delta_t_hFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_t_h_vent() As Double
            Get
                Return Me.delta_t_h_ventField
            End Get
            Set
                Me.delta_t_h_ventField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_t_h_ventSpecified() As Boolean
            Get
                Return Me.delta_t_h_ventFieldSpecified
            End Get
            Set
                Me.delta_t_h_ventFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_n_h_adj_fraz() As Double
            Get
                Return Me.q_n_h_adj_frazField
            End Get
            Set
                Me.q_n_h_adj_frazField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_n_h_adj_frazSpecified() As Boolean
            Get
                Return Me.q_n_h_adj_frazFieldSpecified
            End Get
            Set
                Me.q_n_h_adj_frazFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_t_h_adj() As Double
            Get
                Return Me.delta_t_h_adjField
            End Get
            Set
                Me.delta_t_h_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_t_h_adjSpecified() As Boolean
            Get
                Return Me.delta_t_h_adjFieldSpecified
            End Get
            Set
                Me.delta_t_h_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_n_c_fraz() As Double
            Get
                Return Me.q_n_c_frazField
            End Get
            Set
                Me.q_n_c_frazField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_n_c_frazSpecified() As Boolean
            Get
                Return Me.q_n_c_frazFieldSpecified
            End Get
            Set
                Me.q_n_c_frazFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_t_c() As Double
            Get
                Return Me.delta_t_cField
            End Get
            Set
                Me.delta_t_cField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_t_cSpecified() As Boolean
            Get
                Return Me.delta_t_cFieldSpecified
            End Get
            Set
                Me.delta_t_cFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_n_c_adj_fraz() As Double
            Get
                Return Me.q_n_c_adj_frazField
            End Get
            Set
                Me.q_n_c_adj_frazField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_n_c_adj_frazSpecified() As Boolean
            Get
                Return Me.q_n_c_adj_frazFieldSpecified
            End Get
            Set
                Me.q_n_c_adj_frazFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_t_c_adj() As Double
            Get
                Return Me.delta_t_c_adjField
            End Get
            Set
                Me.delta_t_c_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_t_c_adjSpecified() As Boolean
            Get
                Return Me.delta_t_c_adjFieldSpecified
            End Get
            Set
                Me.delta_t_c_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property gamma_h_adj() As Double
            Get
                Return Me.gamma_h_adjField
            End Get
            Set
                Me.gamma_h_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gamma_h_adjSpecified() As Boolean
            Get
                Return Me.gamma_h_adjFieldSpecified
            End Get
            Set
                Me.gamma_h_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_c() As Double
            Get
                Return Me.a_cField
            End Get
            Set
                Me.a_cField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_cSpecified() As Boolean
            Get
                Return Me.a_cFieldSpecified
            End Get
            Set
                Me.a_cFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property a_c_adj() As Double
            Get
                Return Me.a_c_adjField
            End Get
            Set
                Me.a_c_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property a_c_adjSpecified() As Boolean
            Get
                Return Me.a_c_adjFieldSpecified
            End Get
            Set
                Me.a_c_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property gamma_c() As Double
            Get
                Return Me.gamma_cField
            End Get
            Set
                Me.gamma_cField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gamma_cSpecified() As Boolean
            Get
                Return Me.gamma_cFieldSpecified
            End Get
            Set
                Me.gamma_cFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property gamma_c_adj() As Double
            Get
                Return Me.gamma_c_adjField
            End Get
            Set
                Me.gamma_c_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gamma_c_adjSpecified() As Boolean
            Get
                Return Me.gamma_c_adjFieldSpecified
            End Get
            Set
                Me.gamma_c_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_l_c() As Double
            Get
                Return Me.eta_l_cField
            End Get
            Set
                Me.eta_l_cField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_l_cSpecified() As Boolean
            Get
                Return Me.eta_l_cFieldSpecified
            End Get
            Set
                Me.eta_l_cFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_l_c_adj() As Double
            Get
                Return Me.eta_l_c_adjField
            End Get
            Set
                Me.eta_l_c_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_l_c_adjSpecified() As Boolean
            Get
                Return Me.eta_l_c_adjFieldSpecified
            End Get
            Set
                Me.eta_l_c_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_g_h_adj() As Double
            Get
                Return Me.eta_g_h_adjField
            End Get
            Set
                Me.eta_g_h_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_g_h_adjSpecified() As Boolean
            Get
                Return Me.eta_g_h_adjFieldSpecified
            End Get
            Set
                Me.eta_g_h_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eh_del_gas_no_imp() As Double
            Get
                Return Me.eh_del_gas_no_impField
            End Get
            Set
                Me.eh_del_gas_no_impField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eh_del_gas_no_impSpecified() As Boolean
            Get
                Return Me.eh_del_gas_no_impFieldSpecified
            End Get
            Set
                Me.eh_del_gas_no_impFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ew_del_gas_no_imp() As Double
            Get
                Return Me.ew_del_gas_no_impField
            End Get
            Set
                Me.ew_del_gas_no_impField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ew_del_gas_no_impSpecified() As Boolean
            Get
                Return Me.ew_del_gas_no_impFieldSpecified
            End Get
            Set
                Me.ew_del_gas_no_impFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gn_out_no_imp() As Double
            Get
                Return Me.qh_gn_out_no_impField
            End Get
            Set
                Me.qh_gn_out_no_impField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gn_out_no_impSpecified() As Boolean
            Get
                Return Me.qh_gn_out_no_impFieldSpecified
            End Get
            Set
                Me.qh_gn_out_no_impFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gn_out_no_imp() As Double
            Get
                Return Me.qw_gn_out_no_impField
            End Get
            Set
                Me.qw_gn_out_no_impField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gn_out_no_impSpecified() As Boolean
            Get
                Return Me.qw_gn_out_no_impFieldSpecified
            End Get
            Set
                Me.qw_gn_out_no_impFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sum_qz_rl1() As Double
            Get
                Return Me.sum_qz_rl1Field
            End Get
            Set
                Me.sum_qz_rl1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sum_qz_rl1Specified() As Boolean
            Get
                Return Me.sum_qz_rl1FieldSpecified
            End Get
            Set
                Me.sum_qz_rl1FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_s_in_z() As Double
            Get
                Return Me.qw_s_in_zField
            End Get
            Set
                Me.qw_s_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_s_in_zSpecified() As Boolean
            Get
                Return Me.qw_s_in_zFieldSpecified
            End Get
            Set
                Me.qw_s_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_s_in_z_si() As Double
            Get
                Return Me.qw_s_in_z_siField
            End Get
            Set
                Me.qw_s_in_z_siField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_s_in_z_siSpecified() As Boolean
            Get
                Return Me.qw_s_in_z_siFieldSpecified
            End Get
            Set
                Me.qw_s_in_z_siFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ww_ds_z() As Double
            Get
                Return Me.ww_ds_zField
            End Get
            Set
                Me.ww_ds_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ww_ds_zSpecified() As Boolean
            Get
                Return Me.ww_ds_zFieldSpecified
            End Get
            Set
                Me.ww_ds_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wl_m() As Double
            Get
                Return Me.wl_mField
            End Get
            Set
                Me.wl_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wl_mSpecified() As Boolean
            Get
                Return Me.wl_mFieldSpecified
            End Get
            Set
                Me.wl_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wp_m() As Double
            Get
                Return Me.wp_mField
            End Get
            Set
                Me.wp_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wp_mSpecified() As Boolean
            Get
                Return Me.wp_mFieldSpecified
            End Get
            Set
                Me.wp_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wl_in_int_m() As Double
            Get
                Return Me.wl_in_int_mField
            End Get
            Set
                Me.wl_in_int_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wl_in_int_mSpecified() As Boolean
            Get
                Return Me.wl_in_int_mFieldSpecified
            End Get
            Set
                Me.wl_in_int_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wl_in_est_m() As Double
            Get
                Return Me.wl_in_est_mField
            End Get
            Set
                Me.wl_in_est_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wl_in_est_mSpecified() As Boolean
            Get
                Return Me.wl_in_est_mFieldSpecified
            End Get
            Set
                Me.wl_in_est_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wl_in_m() As Double
            Get
                Return Me.wl_in_mField
            End Get
            Set
                Me.wl_in_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wl_in_mSpecified() As Boolean
            Get
                Return Me.wl_in_mFieldSpecified
            End Get
            Set
                Me.wl_in_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wn_punto_calc() As Double
            Get
                Return Me.wn_punto_calcField
            End Get
            Set
                Me.wn_punto_calcField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wn_punto_calcSpecified() As Boolean
            Get
                Return Me.wn_punto_calcFieldSpecified
            End Get
            Set
                Me.wn_punto_calcFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qz_rl_2hp() As Double
            Get
                Return Me.qz_rl_2hpField
            End Get
            Set
                Me.qz_rl_2hpField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qz_rl_2hpSpecified() As Boolean
            Get
                Return Me.qz_rl_2hpFieldSpecified
            End Get
            Set
                Me.qz_rl_2hpFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qz_rl_2cald() As Double
            Get
                Return Me.qz_rl_2caldField
            End Get
            Set
                Me.qz_rl_2caldField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qz_rl_2caldSpecified() As Boolean
            Get
                Return Me.qz_rl_2caldFieldSpecified
            End Get
            Set
                Me.qz_rl_2caldFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_s_ls() As Double
            Get
                Return Me.qh_s_lsField
            End Get
            Set
                Me.qh_s_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_s_lsSpecified() As Boolean
            Get
                Return Me.qh_s_lsFieldSpecified
            End Get
            Set
                Me.qh_s_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_rl_s() As Double
            Get
                Return Me.qh_rl_sField
            End Get
            Set
                Me.qh_rl_sField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_rl_sSpecified() As Boolean
            Get
                Return Me.qh_rl_sFieldSpecified
            End Get
            Set
                Me.qh_rl_sFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sum_va_sup_h_j() As Double
            Get
                Return Me.sum_va_sup_h_jField
            End Get
            Set
                Me.sum_va_sup_h_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sum_va_sup_h_jSpecified() As Boolean
            Get
                Return Me.sum_va_sup_h_jFieldSpecified
            End Get
            Set
                Me.sum_va_sup_h_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_n_j() As Double
            Get
                Return Me.phi_n_jField
            End Get
            Set
                Me.phi_n_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_n_jSpecified() As Boolean
            Get
                Return Me.phi_n_jFieldSpecified
            End Get
            Set
                Me.phi_n_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sum_vv_av() As Double
            Get
                Return Me.sum_vv_avField
            End Get
            Set
                Me.sum_vv_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sum_vv_avSpecified() As Boolean
            Get
                Return Me.sum_vv_avFieldSpecified
            End Get
            Set
                Me.sum_vv_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_j() As Double
            Get
                Return Me.f_jField
            End Get
            Set
                Me.f_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_jSpecified() As Boolean
            Get
                Return Me.f_jFieldSpecified
            End Get
            Set
                Me.f_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property delta_th_adj() As Double
            Get
                Return Me.delta_th_adjField
            End Get
            Set
                Me.delta_th_adjField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property delta_th_adjSpecified() As Boolean
            Get
                Return Me.delta_th_adjFieldSpecified
            End Get
            Set
                Me.delta_th_adjFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qstar_nh_adj_i_j() As Double
            Get
                Return Me.qstar_nh_adj_i_jField
            End Get
            Set
                Me.qstar_nh_adj_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qstar_nh_adj_i_jSpecified() As Boolean
            Get
                Return Me.qstar_nh_adj_i_jFieldSpecified
            End Get
            Set
                Me.qstar_nh_adj_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_e_i_j() As Double
            Get
                Return Me.fc_e_i_jField
            End Get
            Set
                Me.fc_e_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_e_i_jSpecified() As Boolean
            Get
                Return Me.fc_e_i_jFieldSpecified
            End Get
            Set
                Me.fc_e_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_e_x() As Double
            Get
                Return Me.eta_e_xField
            End Get
            Set
                Me.eta_e_xField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_e_xSpecified() As Boolean
            Get
                Return Me.eta_e_xFieldSpecified
            End Get
            Set
                Me.eta_e_xFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_e_ls_i_j() As Double
            Get
                Return Me.qh_e_ls_i_jField
            End Get
            Set
                Me.qh_e_ls_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_e_ls_i_jSpecified() As Boolean
            Get
                Return Me.qh_e_ls_i_jFieldSpecified
            End Get
            Set
                Me.qh_e_ls_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_e_i_j() As Double
            Get
                Return Me.wh_e_i_jField
            End Get
            Set
                Me.wh_e_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_e_i_jSpecified() As Boolean
            Get
                Return Me.wh_e_i_jFieldSpecified
            End Get
            Set
                Me.wh_e_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_e_in_i_j() As Double
            Get
                Return Me.qh_e_in_i_jField
            End Get
            Set
                Me.qh_e_in_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_e_in_i_jSpecified() As Boolean
            Get
                Return Me.qh_e_in_i_jFieldSpecified
            End Get
            Set
                Me.qh_e_in_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_em_des_d2() As Double
            Get
                Return Me.phi_em_des_d2Field
            End Get
            Set
                Me.phi_em_des_d2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_em_des_d2Specified() As Boolean
            Get
                Return Me.phi_em_des_d2FieldSpecified
            End Get
            Set
                Me.phi_em_des_d2FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_em_des_d3() As Double
            Get
                Return Me.phi_em_des_d3Field
            End Get
            Set
                Me.phi_em_des_d3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_em_des_d3Specified() As Boolean
            Get
                Return Me.phi_em_des_d3FieldSpecified
            End Get
            Set
                Me.phi_em_des_d3FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_em_des() As Double
            Get
                Return Me.phi_em_desField
            End Get
            Set
                Me.phi_em_desField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_em_desSpecified() As Boolean
            Get
                Return Me.phi_em_desFieldSpecified
            End Get
            Set
                Me.phi_em_desFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_im_des_i() As Double
            Get
                Return Me.theta_im_des_iField
            End Get
            Set
                Me.theta_im_des_iField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_im_des_iSpecified() As Boolean
            Get
                Return Me.theta_im_des_iFieldSpecified
            End Get
            Set
                Me.theta_im_des_iFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tempProgettoAriaImmissione() As Double
            Get
                Return Me.tempProgettoAriaImmissioneField
            End Get
            Set
                Me.tempProgettoAriaImmissioneField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tempProgettoAriaImmissioneSpecified() As Boolean
            Get
                Return Me.tempProgettoAriaImmissioneFieldSpecified
            End Get
            Set
                Me.tempProgettoAriaImmissioneFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sum_va_sup_c_j() As Double
            Get
                Return Me.sum_va_sup_c_jField
            End Get
            Set
                Me.sum_va_sup_c_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sum_va_sup_c_jSpecified() As Boolean
            Get
                Return Me.sum_va_sup_c_jFieldSpecified
            End Get
            Set
                Me.sum_va_sup_c_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qstar_nc_adj_i_j() As Double
            Get
                Return Me.qstar_nc_adj_i_jField
            End Get
            Set
                Me.qstar_nc_adj_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qstar_nc_adj_i_jSpecified() As Boolean
            Get
                Return Me.qstar_nc_adj_i_jFieldSpecified
            End Get
            Set
                Me.qstar_nc_adj_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_e_ls_i_j() As Double
            Get
                Return Me.qc_e_ls_i_jField
            End Get
            Set
                Me.qc_e_ls_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_e_ls_i_jSpecified() As Boolean
            Get
                Return Me.qc_e_ls_i_jFieldSpecified
            End Get
            Set
                Me.qc_e_ls_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wc_e_i_j() As Double
            Get
                Return Me.wc_e_i_jField
            End Get
            Set
                Me.wc_e_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wc_e_i_jSpecified() As Boolean
            Get
                Return Me.wc_e_i_jFieldSpecified
            End Get
            Set
                Me.wc_e_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_e_in_i_j() As Double
            Get
                Return Me.qc_e_in_i_jField
            End Get
            Set
                Me.qc_e_in_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_e_in_i_jSpecified() As Boolean
            Get
                Return Me.qc_e_in_i_jFieldSpecified
            End Get
            Set
                Me.qc_e_in_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_s_in_z() As Double
            Get
                Return Me.qh_s_in_zField
            End Get
            Set
                Me.qh_s_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_s_in_zSpecified() As Boolean
            Get
                Return Me.qh_s_in_zFieldSpecified
            End Get
            Set
                Me.qh_s_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_s_in_z() As Double
            Get
                Return Me.wh_s_in_zField
            End Get
            Set
                Me.wh_s_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_s_in_zSpecified() As Boolean
            Get
                Return Me.wh_s_in_zFieldSpecified
            End Get
            Set
                Me.wh_s_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_si_risc_z() As Double
            Get
                Return Me.f_si_risc_zField
            End Get
            Set
                Me.f_si_risc_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_si_risc_zSpecified() As Boolean
            Get
                Return Me.f_si_risc_zFieldSpecified
            End Get
            Set
                Me.f_si_risc_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qd3_ls_h_tot() As Double
            Get
                Return Me.qd3_ls_h_totField
            End Get
            Set
                Me.qd3_ls_h_totField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qd3_ls_h_totSpecified() As Boolean
            Get
                Return Me.qd3_ls_h_totFieldSpecified
            End Get
            Set
                Me.qd3_ls_h_totFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_rl_d3_tot() As Double
            Get
                Return Me.qh_rl_d3_totField
            End Get
            Set
                Me.qh_rl_d3_totField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_rl_d3_totSpecified() As Boolean
            Get
                Return Me.qh_rl_d3_totFieldSpecified
            End Get
            Set
                Me.qh_rl_d3_totFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_d3_tot() As Double
            Get
                Return Me.wh_d3_totField
            End Get
            Set
                Me.wh_d3_totField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_d3_totSpecified() As Boolean
            Get
                Return Me.wh_d3_totFieldSpecified
            End Get
            Set
                Me.wh_d3_totFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qd2_ls_h() As Double
            Get
                Return Me.qd2_ls_hField
            End Get
            Set
                Me.qd2_ls_hField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qd2_ls_hSpecified() As Boolean
            Get
                Return Me.qd2_ls_hFieldSpecified
            End Get
            Set
                Me.qd2_ls_hFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_rl_d2() As Double
            Get
                Return Me.qh_rl_d2Field
            End Get
            Set
                Me.qh_rl_d2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_rl_d2Specified() As Boolean
            Get
                Return Me.qh_rl_d2FieldSpecified
            End Get
            Set
                Me.qh_rl_d2FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_d2() As Double
            Get
                Return Me.wh_d2Field
            End Get
            Set
                Me.wh_d2Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_d2Specified() As Boolean
            Get
                Return Me.wh_d2FieldSpecified
            End Get
            Set
                Me.wh_d2FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_rl_d3() As Double
            Get
                Return Me.qh_rl_d3Field
            End Get
            Set
                Me.qh_rl_d3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_rl_d3Specified() As Boolean
            Get
                Return Me.qh_rl_d3FieldSpecified
            End Get
            Set
                Me.qh_rl_d3FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qd3_ls_h() As Double
            Get
                Return Me.qd3_ls_hField
            End Get
            Set
                Me.qd3_ls_hField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qd3_ls_hSpecified() As Boolean
            Get
                Return Me.qd3_ls_hFieldSpecified
            End Get
            Set
                Me.qd3_ls_hFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_d3() As Double
            Get
                Return Me.wh_d3Field
            End Get
            Set
                Me.wh_d3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_d3Specified() As Boolean
            Get
                Return Me.wh_d3FieldSpecified
            End Get
            Set
                Me.wh_d3FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_d1_out_z() As Double
            Get
                Return Me.qh_d1_out_zField
            End Get
            Set
                Me.qh_d1_out_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_d1_out_zSpecified() As Boolean
            Get
                Return Me.qh_d1_out_zFieldSpecified
            End Get
            Set
                Me.qh_d1_out_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_e_z() As Double
            Get
                Return Me.wh_e_zField
            End Get
            Set
                Me.wh_e_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_e_zSpecified() As Boolean
            Get
                Return Me.wh_e_zFieldSpecified
            End Get
            Set
                Me.wh_e_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_d_tab_ls_z() As Double
            Get
                Return Me.qh_d_tab_ls_zField
            End Get
            Set
                Me.qh_d_tab_ls_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_d_tab_ls_zSpecified() As Boolean
            Get
                Return Me.qh_d_tab_ls_zFieldSpecified
            End Get
            Set
                Me.qh_d_tab_ls_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_d1_tab_z() As Double
            Get
                Return Me.wh_d1_tab_zField
            End Get
            Set
                Me.wh_d1_tab_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_d1_tab_zSpecified() As Boolean
            Get
                Return Me.wh_d1_tab_zFieldSpecified
            End Get
            Set
                Me.wh_d1_tab_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qstar_nh_s_adj_i_j() As Double
            Get
                Return Me.qstar_nh_s_adj_i_jField
            End Get
            Set
                Me.qstar_nh_s_adj_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qstar_nh_s_adj_i_jSpecified() As Boolean
            Get
                Return Me.qstar_nh_s_adj_i_jFieldSpecified
            End Get
            Set
                Me.qstar_nh_s_adj_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qha_da2_in() As Double
            Get
                Return Me.qha_da2_inField
            End Get
            Set
                Me.qha_da2_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qha_da2_inSpecified() As Boolean
            Get
                Return Me.qha_da2_inFieldSpecified
            End Get
            Set
                Me.qha_da2_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qca_da2_in() As Double
            Get
                Return Me.qca_da2_inField
            End Get
            Set
                Me.qca_da2_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qca_da2_inSpecified() As Boolean
            Get
                Return Me.qca_da2_inFieldSpecified
            End Get
            Set
                Me.qca_da2_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_rl_d3() As Double
            Get
                Return Me.qc_rl_d3Field
            End Get
            Set
                Me.qc_rl_d3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_rl_d3Specified() As Boolean
            Get
                Return Me.qc_rl_d3FieldSpecified
            End Get
            Set
                Me.qc_rl_d3FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_s_in_z() As Double
            Get
                Return Me.qc_s_in_zField
            End Get
            Set
                Me.qc_s_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_s_in_zSpecified() As Boolean
            Get
                Return Me.qc_s_in_zFieldSpecified
            End Get
            Set
                Me.qc_s_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wc_s_in_z() As Double
            Get
                Return Me.wc_s_in_zField
            End Get
            Set
                Me.wc_s_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wc_s_in_zSpecified() As Boolean
            Get
                Return Me.wc_s_in_zFieldSpecified
            End Get
            Set
                Me.wc_s_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_k() As Double
            Get
                Return Me.beta_kField
            End Get
            Set
                Me.beta_kField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beta_kSpecified() As Boolean
            Get
                Return Me.beta_kFieldSpecified
            End Get
            Set
                Me.beta_kFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_im_av() As Double
            Get
                Return Me.theta_im_avField
            End Get
            Set
                Me.theta_im_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_im_avSpecified() As Boolean
            Get
                Return Me.theta_im_avFieldSpecified
            End Get
            Set
                Me.theta_im_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_hv_im() As Double
            Get
                Return Me.v_hv_imField
            End Get
            Set
                Me.v_hv_imField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_hv_imSpecified() As Boolean
            Get
                Return Me.v_hv_imFieldSpecified
            End Get
            Set
                Me.v_hv_imFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_star_hv_im() As Double
            Get
                Return Me.v_star_hv_imField
            End Get
            Set
                Me.v_star_hv_imField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_star_hv_imSpecified() As Boolean
            Get
                Return Me.v_star_hv_imFieldSpecified
            End Get
            Set
                Me.v_star_hv_imFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_ha_da1_ls_i() As Double
            Get
                Return Me.q_ha_da1_ls_iField
            End Get
            Set
                Me.q_ha_da1_ls_iField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_ha_da1_ls_iSpecified() As Boolean
            Get
                Return Me.q_ha_da1_ls_iFieldSpecified
            End Get
            Set
                Me.q_ha_da1_ls_iFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_star_cv_im() As Double
            Get
                Return Me.v_star_cv_imField
            End Get
            Set
                Me.v_star_cv_imField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_star_cv_imSpecified() As Boolean
            Get
                Return Me.v_star_cv_imFieldSpecified
            End Get
            Set
                Me.v_star_cv_imFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_ca_da1_ls_i() As Double
            Get
                Return Me.q_ca_da1_ls_iField
            End Get
            Set
                Me.q_ca_da1_ls_iField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_ca_da1_ls_iSpecified() As Boolean
            Get
                Return Me.q_ca_da1_ls_iFieldSpecified
            End Get
            Set
                Me.q_ca_da1_ls_iFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_si_raf_z() As Double
            Get
                Return Me.f_si_raf_zField
            End Get
            Set
                Me.f_si_raf_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_si_raf_zSpecified() As Boolean
            Get
                Return Me.f_si_raf_zFieldSpecified
            End Get
            Set
                Me.f_si_raf_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_d_tab_ls_z() As Double
            Get
                Return Me.qc_d_tab_ls_zField
            End Get
            Set
                Me.qc_d_tab_ls_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_d_tab_ls_zSpecified() As Boolean
            Get
                Return Me.qc_d_tab_ls_zFieldSpecified
            End Get
            Set
                Me.qc_d_tab_ls_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qstar_nc_s_adj_i_j() As Double
            Get
                Return Me.qstar_nc_s_adj_i_jField
            End Get
            Set
                Me.qstar_nc_s_adj_i_jField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qstar_nc_s_adj_i_jSpecified() As Boolean
            Get
                Return Me.qstar_nc_s_adj_i_jFieldSpecified
            End Get
            Set
                Me.qstar_nc_s_adj_i_jFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wv_in_z() As Double
            Get
                Return Me.wv_in_zField
            End Get
            Set
                Me.wv_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wv_in_zSpecified() As Boolean
            Get
                Return Me.wv_in_zFieldSpecified
            End Get
            Set
                Me.wv_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wv_in_ape_z() As Double
            Get
                Return Me.wv_in_ape_zField
            End Get
            Set
                Me.wv_in_ape_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wv_in_ape_zSpecified() As Boolean
            Get
                Return Me.wv_in_ape_zFieldSpecified
            End Get
            Set
                Me.wv_in_ape_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wt_in_z() As Double
            Get
                Return Me.wt_in_zField
            End Get
            Set
                Me.wt_in_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wt_in_zSpecified() As Boolean
            Get
                Return Me.wt_in_zFieldSpecified
            End Get
            Set
                Me.wt_in_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_v_rif_z() As Double
            Get
                Return Me.w_v_rif_zField
            End Get
            Set
                Me.w_v_rif_zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property w_v_rif_zSpecified() As Boolean
            Get
                Return Me.w_v_rif_zFieldSpecified
            End Get
            Set
                Me.w_v_rif_zFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qz_rl_2stg() As Double
            Get
                Return Me.qz_rl_2stgField
            End Get
            Set
                Me.qz_rl_2stgField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qz_rl_2stgSpecified() As Boolean
            Get
                Return Me.qz_rl_2stgFieldSpecified
            End Get
            Set
                Me.qz_rl_2stgFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d3_av() As Double
            Get
                Return Me.theta_d3_avField
            End Get
            Set
                Me.theta_d3_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d3_avSpecified() As Boolean
            Get
                Return Me.theta_d3_avFieldSpecified
            End Get
            Set
                Me.theta_d3_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_em_av() As Double
            Get
                Return Me.fc_em_avField
            End Get
            Set
                Me.fc_em_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_em_avSpecified() As Boolean
            Get
                Return Me.fc_em_avFieldSpecified
            End Get
            Set
                Me.fc_em_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d2_av() As Double
            Get
                Return Me.theta_d2_avField
            End Get
            Set
                Me.theta_d2_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d2_avSpecified() As Boolean
            Get
                Return Me.theta_d2_avFieldSpecified
            End Get
            Set
                Me.theta_d2_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_em_av_i() As Double
            Get
                Return Me.fc_em_av_iField
            End Get
            Set
                Me.fc_em_av_iField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_em_av_iSpecified() As Boolean
            Get
                Return Me.fc_em_av_iFieldSpecified
            End Get
            Set
                Me.fc_em_av_iFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d1_f_av() As Double
            Get
                Return Me.theta_d1_f_avField
            End Get
            Set
                Me.theta_d1_f_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d1_f_avSpecified() As Boolean
            Get
                Return Me.theta_d1_f_avFieldSpecified
            End Get
            Set
                Me.theta_d1_f_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d1_r_av() As Double
            Get
                Return Me.theta_d1_r_avField
            End Get
            Set
                Me.theta_d1_r_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d1_r_avSpecified() As Boolean
            Get
                Return Me.theta_d1_r_avFieldSpecified
            End Get
            Set
                Me.theta_d1_r_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rse() As Double
            Get
                Return Me.rseField
            End Get
            Set
                Me.rseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rseSpecified() As Boolean
            Get
                Return Me.rseFieldSpecified
            End Get
            Set
                Me.rseFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d3_r_av() As Double
            Get
                Return Me.theta_d3_r_avField
            End Get
            Set
                Me.theta_d3_r_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d3_r_avSpecified() As Boolean
            Get
                Return Me.theta_d3_r_avFieldSpecified
            End Get
            Set
                Me.theta_d3_r_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_d2_r_av() As Double
            Get
                Return Me.theta_d2_r_avField
            End Get
            Set
                Me.theta_d2_r_avField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_d2_r_avSpecified() As Boolean
            Get
                Return Me.theta_d2_r_avFieldSpecified
            End Get
            Set
                Me.theta_d2_r_avFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_emt_r() As Double
            Get
                Return Me.theta_emt_rField
            End Get
            Set
                Me.theta_emt_rField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_emt_rSpecified() As Boolean
            Get
                Return Me.theta_emt_rFieldSpecified
            End Get
            Set
                Me.theta_emt_rFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_ca_da_punto() As Double
            Get
                Return Me.w_ca_da_puntoField
            End Get
            Set
                Me.w_ca_da_puntoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property w_ca_da_puntoSpecified() As Boolean
            Get
                Return Me.w_ca_da_puntoFieldSpecified
            End Get
            Set
                Me.w_ca_da_puntoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_c_max() As Double
            Get
                Return Me.f_c_v_c_maxField
            End Get
            Set
                Me.f_c_v_c_maxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_c_v_c_maxSpecified() As Boolean
            Get
                Return Me.f_c_v_c_maxFieldSpecified
            End Get
            Set
                Me.f_c_v_c_maxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_k_max() As Double
            Get
                Return Me.beta_k_maxField
            End Get
            Set
                Me.beta_k_maxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beta_k_maxSpecified() As Boolean
            Get
                Return Me.beta_k_maxFieldSpecified
            End Get
            Set
                Me.beta_k_maxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_h_max() As Double
            Get
                Return Me.f_c_v_h_maxField
            End Get
            Set
                Me.f_c_v_h_maxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_c_v_h_maxSpecified() As Boolean
            Get
                Return Me.f_c_v_h_maxFieldSpecified
            End Get
            Set
                Me.f_c_v_h_maxFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_ren_conv() As Double
            Get
                Return Me.ep_gl_ren_convField
            End Get
            Set
                Me.ep_gl_ren_convField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_ren_convSpecified() As Boolean
            Get
                Return Me.ep_gl_ren_convFieldSpecified
            End Get
            Set
                Me.ep_gl_ren_convFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_nren_conv() As Double
            Get
                Return Me.ep_gl_nren_convField
            End Get
            Set
                Me.ep_gl_nren_convField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_nren_convSpecified() As Boolean
            Get
                Return Me.ep_gl_nren_convFieldSpecified
            End Get
            Set
                Me.ep_gl_nren_convFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_nren_rif_conv() As Double
            Get
                Return Me.ep_gl_nren_rif_convField
            End Get
            Set
                Me.ep_gl_nren_rif_convField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_nren_rif_convSpecified() As Boolean
            Get
                Return Me.ep_gl_nren_rif_convFieldSpecified
            End Get
            Set
                Me.ep_gl_nren_rif_convFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
