Option Strict Off
Option Explicit On

Namespace CENED_2_0_Report

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiCentraleElettricaMensiliType
    
    Private meseField As Integer
    
    Private wl_inField As Double
    
    Private wl_inFieldSpecified As Boolean
    
    Private ww_dsField As Double
    
    Private ww_dsFieldSpecified As Boolean
    
    Private wh_dsField As Double
    
    Private wh_dsFieldSpecified As Boolean
    
    Private wvField As Double
    
    Private wvFieldSpecified As Boolean
    
    Private wc_dsField As Double
    
    Private wc_dsFieldSpecified As Boolean
    
    Private wtField As Double
    
    Private wtFieldSpecified As Boolean
    
    Private ww_gField As Double
    
    Private ww_gFieldSpecified As Boolean
    
    Private wh_gField As Double
    
    Private wh_gFieldSpecified As Boolean
    
    Private wc_gField As Double
    
    Private wc_gFieldSpecified As Boolean
    
    Private wes_outField As Double
    
    Private wes_outFieldSpecified As Boolean
    
    Private e_el_ren_expField As Double
    
    Private e_el_ren_expFieldSpecified As Boolean
    
    Private e_el_n_ren_expField As Double
    
    Private e_el_n_ren_expFieldSpecified As Boolean
    
    Private e_el_expField As Double
    
    Private e_el_expFieldSpecified As Boolean
    
    Private e_el_iuField As Double
    
    Private e_el_iuFieldSpecified As Boolean
    
    Private e_el_h_iuField As Double
    
    Private e_el_h_iuFieldSpecified As Boolean
    
    Private e_el_w_iuField As Double
    
    Private e_el_w_iuFieldSpecified As Boolean
    
    Private e_el_v_iuField As Double
    
    Private e_el_v_iuFieldSpecified As Boolean
    
    Private e_el_c_iuField As Double
    
    Private e_el_c_iuFieldSpecified As Boolean
    
    Private e_el_l_iuField As Double
    
    Private e_el_l_iuFieldSpecified As Boolean
    
    Private e_el_t_iuField As Double
    
    Private e_el_t_iuFieldSpecified As Boolean
    
    Private fh_el_hpsField As Double
    
    Private fh_el_hpsFieldSpecified As Boolean
    
    Private fw_el_hpsField As Double
    
    Private fw_el_hpsFieldSpecified As Boolean
    
    Private fv_el_hpsField As Double
    
    Private fv_el_hpsFieldSpecified As Boolean
    
    Private fc_el_hpsField As Double
    
    Private fc_el_hpsFieldSpecified As Boolean
    
    Private fl_el_hpsField As Double
    
    Private fl_el_hpsFieldSpecified As Boolean
    
    Private ft_el_hpsField As Double
    
    Private ft_el_hpsFieldSpecified As Boolean
    
    Private e_rfuel_iu_el_delField As Double
    
    Private e_rfuel_iu_el_delFieldSpecified As Boolean
    
    Private e_fuel_iu_el_delField As Double
    
    Private e_fuel_iu_el_delFieldSpecified As Boolean
    
    Private e_el_delField As Double
    
    Private e_el_delFieldSpecified As Boolean
    
    Private eh_el_delField As Double
    
    Private eh_el_delFieldSpecified As Boolean
    
    Private ew_el_delField As Double
    
    Private ew_el_delFieldSpecified As Boolean
    
    Private ev_el_delField As Double
    
    Private ev_el_delFieldSpecified As Boolean
    
    Private ec_el_delField As Double
    
    Private ec_el_delFieldSpecified As Boolean
    
    Private el_el_delField As Double
    
    Private el_el_delFieldSpecified As Boolean
    
    Private et_el_delField As Double
    
    Private et_el_delFieldSpecified As Boolean
    
    Private eh_del_hpsField As Double
    
    Private eh_del_hpsFieldSpecified As Boolean
    
    Private ew_del_hpsField As Double
    
    Private ew_del_hpsFieldSpecified As Boolean
    
    Private ev_del_hpsField As Double
    
    Private ev_del_hpsFieldSpecified As Boolean
    
    Private ec_del_hpsField As Double
    
    Private ec_del_hpsFieldSpecified As Boolean
    
    Private el_del_hpsField As Double
    
    Private el_del_hpsFieldSpecified As Boolean
    
    Private et_del_hpsField As Double
    
    Private et_del_hpsFieldSpecified As Boolean
    
    Private eh_del_fvField As Double
    
    Private eh_del_fvFieldSpecified As Boolean
    
    Private ew_del_fvField As Double
    
    Private ew_del_fvFieldSpecified As Boolean
    
    Private ev_del_fvField As Double
    
    Private ev_del_fvFieldSpecified As Boolean
    
    Private ec_del_fvField As Double
    
    Private ec_del_fvFieldSpecified As Boolean
    
    Private el_del_fvField As Double
    
    Private el_del_fvFieldSpecified As Boolean
    
    Private et_del_fvField As Double
    
    Private et_del_fvFieldSpecified As Boolean
    
    Private eh_del_wdField As Double
    
    Private eh_del_wdFieldSpecified As Boolean
    
    Private ew_del_wdField As Double
    
    Private ew_del_wdFieldSpecified As Boolean
    
    Private ev_del_wdField As Double
    
    Private ev_del_wdFieldSpecified As Boolean
    
    Private ec_del_wdField As Double
    
    Private ec_del_wdFieldSpecified As Boolean
    
    Private el_del_wdField As Double
    
    Private el_del_wdFieldSpecified As Boolean
    
    Private et_del_wdField As Double
    
    Private et_del_wdFieldSpecified As Boolean
    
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
    Public Property wl_in() As Double
        Get
            Return Me.wl_inField
        End Get
        Set
            Me.wl_inField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wl_inSpecified() As Boolean
        Get
            Return Me.wl_inFieldSpecified
        End Get
        Set
            Me.wl_inFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ww_ds() As Double
        Get
            Return Me.ww_dsField
        End Get
        Set
            Me.ww_dsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ww_dsSpecified() As Boolean
        Get
            Return Me.ww_dsFieldSpecified
        End Get
        Set
            Me.ww_dsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_ds() As Double
        Get
            Return Me.wh_dsField
        End Get
        Set
            Me.wh_dsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_dsSpecified() As Boolean
        Get
            Return Me.wh_dsFieldSpecified
        End Get
        Set
            Me.wh_dsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wv() As Double
        Get
            Return Me.wvField
        End Get
        Set
            Me.wvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wvSpecified() As Boolean
        Get
            Return Me.wvFieldSpecified
        End Get
        Set
            Me.wvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_ds() As Double
        Get
            Return Me.wc_dsField
        End Get
        Set
            Me.wc_dsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_dsSpecified() As Boolean
        Get
            Return Me.wc_dsFieldSpecified
        End Get
        Set
            Me.wc_dsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wt() As Double
        Get
            Return Me.wtField
        End Get
        Set
            Me.wtField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wtSpecified() As Boolean
        Get
            Return Me.wtFieldSpecified
        End Get
        Set
            Me.wtFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ww_g() As Double
        Get
            Return Me.ww_gField
        End Get
        Set
            Me.ww_gField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ww_gSpecified() As Boolean
        Get
            Return Me.ww_gFieldSpecified
        End Get
        Set
            Me.ww_gFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_g() As Double
        Get
            Return Me.wh_gField
        End Get
        Set
            Me.wh_gField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_gSpecified() As Boolean
        Get
            Return Me.wh_gFieldSpecified
        End Get
        Set
            Me.wh_gFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_g() As Double
        Get
            Return Me.wc_gField
        End Get
        Set
            Me.wc_gField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_gSpecified() As Boolean
        Get
            Return Me.wc_gFieldSpecified
        End Get
        Set
            Me.wc_gFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wes_out() As Double
        Get
            Return Me.wes_outField
        End Get
        Set
            Me.wes_outField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wes_outSpecified() As Boolean
        Get
            Return Me.wes_outFieldSpecified
        End Get
        Set
            Me.wes_outFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_ren_exp() As Double
        Get
            Return Me.e_el_ren_expField
        End Get
        Set
            Me.e_el_ren_expField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_ren_expSpecified() As Boolean
        Get
            Return Me.e_el_ren_expFieldSpecified
        End Get
        Set
            Me.e_el_ren_expFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_n_ren_exp() As Double
        Get
            Return Me.e_el_n_ren_expField
        End Get
        Set
            Me.e_el_n_ren_expField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_n_ren_expSpecified() As Boolean
        Get
            Return Me.e_el_n_ren_expFieldSpecified
        End Get
        Set
            Me.e_el_n_ren_expFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_exp() As Double
        Get
            Return Me.e_el_expField
        End Get
        Set
            Me.e_el_expField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_expSpecified() As Boolean
        Get
            Return Me.e_el_expFieldSpecified
        End Get
        Set
            Me.e_el_expFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_iu() As Double
        Get
            Return Me.e_el_iuField
        End Get
        Set
            Me.e_el_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_iuSpecified() As Boolean
        Get
            Return Me.e_el_iuFieldSpecified
        End Get
        Set
            Me.e_el_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_h_iu() As Double
        Get
            Return Me.e_el_h_iuField
        End Get
        Set
            Me.e_el_h_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_h_iuSpecified() As Boolean
        Get
            Return Me.e_el_h_iuFieldSpecified
        End Get
        Set
            Me.e_el_h_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_w_iu() As Double
        Get
            Return Me.e_el_w_iuField
        End Get
        Set
            Me.e_el_w_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_w_iuSpecified() As Boolean
        Get
            Return Me.e_el_w_iuFieldSpecified
        End Get
        Set
            Me.e_el_w_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_v_iu() As Double
        Get
            Return Me.e_el_v_iuField
        End Get
        Set
            Me.e_el_v_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_v_iuSpecified() As Boolean
        Get
            Return Me.e_el_v_iuFieldSpecified
        End Get
        Set
            Me.e_el_v_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_c_iu() As Double
        Get
            Return Me.e_el_c_iuField
        End Get
        Set
            Me.e_el_c_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_c_iuSpecified() As Boolean
        Get
            Return Me.e_el_c_iuFieldSpecified
        End Get
        Set
            Me.e_el_c_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_l_iu() As Double
        Get
            Return Me.e_el_l_iuField
        End Get
        Set
            Me.e_el_l_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_l_iuSpecified() As Boolean
        Get
            Return Me.e_el_l_iuFieldSpecified
        End Get
        Set
            Me.e_el_l_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_t_iu() As Double
        Get
            Return Me.e_el_t_iuField
        End Get
        Set
            Me.e_el_t_iuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_t_iuSpecified() As Boolean
        Get
            Return Me.e_el_t_iuFieldSpecified
        End Get
        Set
            Me.e_el_t_iuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fh_el_hps() As Double
        Get
            Return Me.fh_el_hpsField
        End Get
        Set
            Me.fh_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fh_el_hpsSpecified() As Boolean
        Get
            Return Me.fh_el_hpsFieldSpecified
        End Get
        Set
            Me.fh_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fw_el_hps() As Double
        Get
            Return Me.fw_el_hpsField
        End Get
        Set
            Me.fw_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fw_el_hpsSpecified() As Boolean
        Get
            Return Me.fw_el_hpsFieldSpecified
        End Get
        Set
            Me.fw_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fv_el_hps() As Double
        Get
            Return Me.fv_el_hpsField
        End Get
        Set
            Me.fv_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fv_el_hpsSpecified() As Boolean
        Get
            Return Me.fv_el_hpsFieldSpecified
        End Get
        Set
            Me.fv_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fc_el_hps() As Double
        Get
            Return Me.fc_el_hpsField
        End Get
        Set
            Me.fc_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fc_el_hpsSpecified() As Boolean
        Get
            Return Me.fc_el_hpsFieldSpecified
        End Get
        Set
            Me.fc_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fl_el_hps() As Double
        Get
            Return Me.fl_el_hpsField
        End Get
        Set
            Me.fl_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fl_el_hpsSpecified() As Boolean
        Get
            Return Me.fl_el_hpsFieldSpecified
        End Get
        Set
            Me.fl_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ft_el_hps() As Double
        Get
            Return Me.ft_el_hpsField
        End Get
        Set
            Me.ft_el_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ft_el_hpsSpecified() As Boolean
        Get
            Return Me.ft_el_hpsFieldSpecified
        End Get
        Set
            Me.ft_el_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_rfuel_iu_el_del() As Double
        Get
            Return Me.e_rfuel_iu_el_delField
        End Get
        Set
            Me.e_rfuel_iu_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_rfuel_iu_el_delSpecified() As Boolean
        Get
            Return Me.e_rfuel_iu_el_delFieldSpecified
        End Get
        Set
            Me.e_rfuel_iu_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_fuel_iu_el_del() As Double
        Get
            Return Me.e_fuel_iu_el_delField
        End Get
        Set
            Me.e_fuel_iu_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_fuel_iu_el_delSpecified() As Boolean
        Get
            Return Me.e_fuel_iu_el_delFieldSpecified
        End Get
        Set
            Me.e_fuel_iu_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del() As Double
        Get
            Return Me.e_el_delField
        End Get
        Set
            Me.e_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_delSpecified() As Boolean
        Get
            Return Me.e_el_delFieldSpecified
        End Get
        Set
            Me.e_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eh_el_del() As Double
        Get
            Return Me.eh_el_delField
        End Get
        Set
            Me.eh_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eh_el_delSpecified() As Boolean
        Get
            Return Me.eh_el_delFieldSpecified
        End Get
        Set
            Me.eh_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ew_el_del() As Double
        Get
            Return Me.ew_el_delField
        End Get
        Set
            Me.ew_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ew_el_delSpecified() As Boolean
        Get
            Return Me.ew_el_delFieldSpecified
        End Get
        Set
            Me.ew_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ev_el_del() As Double
        Get
            Return Me.ev_el_delField
        End Get
        Set
            Me.ev_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ev_el_delSpecified() As Boolean
        Get
            Return Me.ev_el_delFieldSpecified
        End Get
        Set
            Me.ev_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ec_el_del() As Double
        Get
            Return Me.ec_el_delField
        End Get
        Set
            Me.ec_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ec_el_delSpecified() As Boolean
        Get
            Return Me.ec_el_delFieldSpecified
        End Get
        Set
            Me.ec_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property el_el_del() As Double
        Get
            Return Me.el_el_delField
        End Get
        Set
            Me.el_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property el_el_delSpecified() As Boolean
        Get
            Return Me.el_el_delFieldSpecified
        End Get
        Set
            Me.el_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_el_del() As Double
        Get
            Return Me.et_el_delField
        End Get
        Set
            Me.et_el_delField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_el_delSpecified() As Boolean
        Get
            Return Me.et_el_delFieldSpecified
        End Get
        Set
            Me.et_el_delFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eh_del_hps() As Double
        Get
            Return Me.eh_del_hpsField
        End Get
        Set
            Me.eh_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eh_del_hpsSpecified() As Boolean
        Get
            Return Me.eh_del_hpsFieldSpecified
        End Get
        Set
            Me.eh_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ew_del_hps() As Double
        Get
            Return Me.ew_del_hpsField
        End Get
        Set
            Me.ew_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ew_del_hpsSpecified() As Boolean
        Get
            Return Me.ew_del_hpsFieldSpecified
        End Get
        Set
            Me.ew_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ev_del_hps() As Double
        Get
            Return Me.ev_del_hpsField
        End Get
        Set
            Me.ev_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ev_del_hpsSpecified() As Boolean
        Get
            Return Me.ev_del_hpsFieldSpecified
        End Get
        Set
            Me.ev_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ec_del_hps() As Double
        Get
            Return Me.ec_del_hpsField
        End Get
        Set
            Me.ec_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ec_del_hpsSpecified() As Boolean
        Get
            Return Me.ec_del_hpsFieldSpecified
        End Get
        Set
            Me.ec_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property el_del_hps() As Double
        Get
            Return Me.el_del_hpsField
        End Get
        Set
            Me.el_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property el_del_hpsSpecified() As Boolean
        Get
            Return Me.el_del_hpsFieldSpecified
        End Get
        Set
            Me.el_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_del_hps() As Double
        Get
            Return Me.et_del_hpsField
        End Get
        Set
            Me.et_del_hpsField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_del_hpsSpecified() As Boolean
        Get
            Return Me.et_del_hpsFieldSpecified
        End Get
        Set
            Me.et_del_hpsFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eh_del_fv() As Double
        Get
            Return Me.eh_del_fvField
        End Get
        Set
            Me.eh_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eh_del_fvSpecified() As Boolean
        Get
            Return Me.eh_del_fvFieldSpecified
        End Get
        Set
            Me.eh_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ew_del_fv() As Double
        Get
            Return Me.ew_del_fvField
        End Get
        Set
            Me.ew_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ew_del_fvSpecified() As Boolean
        Get
            Return Me.ew_del_fvFieldSpecified
        End Get
        Set
            Me.ew_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ev_del_fv() As Double
        Get
            Return Me.ev_del_fvField
        End Get
        Set
            Me.ev_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ev_del_fvSpecified() As Boolean
        Get
            Return Me.ev_del_fvFieldSpecified
        End Get
        Set
            Me.ev_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ec_del_fv() As Double
        Get
            Return Me.ec_del_fvField
        End Get
        Set
            Me.ec_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ec_del_fvSpecified() As Boolean
        Get
            Return Me.ec_del_fvFieldSpecified
        End Get
        Set
            Me.ec_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property el_del_fv() As Double
        Get
            Return Me.el_del_fvField
        End Get
        Set
            Me.el_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property el_del_fvSpecified() As Boolean
        Get
            Return Me.el_del_fvFieldSpecified
        End Get
        Set
            Me.el_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_del_fv() As Double
        Get
            Return Me.et_del_fvField
        End Get
        Set
            Me.et_del_fvField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_del_fvSpecified() As Boolean
        Get
            Return Me.et_del_fvFieldSpecified
        End Get
        Set
            Me.et_del_fvFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eh_del_wd() As Double
        Get
            Return Me.eh_del_wdField
        End Get
        Set
            Me.eh_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eh_del_wdSpecified() As Boolean
        Get
            Return Me.eh_del_wdFieldSpecified
        End Get
        Set
            Me.eh_del_wdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ew_del_wd() As Double
        Get
            Return Me.ew_del_wdField
        End Get
        Set
            Me.ew_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ew_del_wdSpecified() As Boolean
        Get
            Return Me.ew_del_wdFieldSpecified
        End Get
        Set
            Me.ew_del_wdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ev_del_wd() As Double
        Get
            Return Me.ev_del_wdField
        End Get
        Set
            Me.ev_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ev_del_wdSpecified() As Boolean
        Get
            Return Me.ev_del_wdFieldSpecified
        End Get
        Set
            Me.ev_del_wdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ec_del_wd() As Double
        Get
            Return Me.ec_del_wdField
        End Get
        Set
            Me.ec_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ec_del_wdSpecified() As Boolean
        Get
            Return Me.ec_del_wdFieldSpecified
        End Get
        Set
            Me.ec_del_wdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property el_del_wd() As Double
        Get
            Return Me.el_del_wdField
        End Get
        Set
            Me.el_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property el_del_wdSpecified() As Boolean
        Get
            Return Me.el_del_wdFieldSpecified
        End Get
        Set
            Me.el_del_wdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_del_wd() As Double
        Get
            Return Me.et_del_wdField
        End Get
        Set
            Me.et_del_wdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_del_wdSpecified() As Boolean
        Get
            Return Me.et_del_wdFieldSpecified
        End Get
        Set
            Me.et_del_wdFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiCentraleElettricaType
    
    Private risultatiMensiliField() As risultatiCentraleElettricaMensiliType
    
    Private idField As Integer
    
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiCentraleElettricaMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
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
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiCentraliElettricheType
    
    Private centraleElettricaField As risultatiCentraleElettricaType
    
    Public Property centraleElettrica() As risultatiCentraleElettricaType
        Get
            Return Me.centraleElettricaField
        End Get
        Set
            Me.centraleElettricaField = value
        End Set
    End Property
End Class

End Namespace
