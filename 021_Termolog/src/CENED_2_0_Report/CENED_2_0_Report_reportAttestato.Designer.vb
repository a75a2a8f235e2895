Namespace CENED_2_0_Report
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiCaldaieRendimentiMensiliType
        
        Private meseField As Integer
        
        Private qgn_aux_ls_rbl_hField As Double
        
        Private qgn_aux_ls_rbl_hFieldSpecified As Boolean
        
        Private qgn_aux_ls_rbl_wField As Double
        
        Private qgn_aux_ls_rbl_wFieldSpecified As Boolean
        
        Private qgn_env_ls_rbl_hField As Double
        
        Private qgn_env_ls_rbl_hFieldSpecified As Boolean
        
        Private qgn_env_ls_rbl_wField As Double
        
        Private qgn_env_ls_rbl_wFieldSpecified As Boolean
        
        Private qh_gn_ls_iField As Double
        
        Private qh_gn_ls_iFieldSpecified As Boolean
        
        Private qh_gn_in_iField As Double
        
        Private qh_gn_in_iFieldSpecified As Boolean
        
        Private qw_gn_ls_iField As Double
        
        Private qw_gn_ls_iFieldSpecified As Boolean
        
        Private qw_gn_in_iField As Double
        
        Private qw_gn_in_iFieldSpecified As Boolean
        
        Private wgn_auxField As Double
        
        Private wgn_auxFieldSpecified As Boolean
        
        Private wgn_aux_hField As Double
        
        Private wgn_aux_hFieldSpecified As Boolean
        
        Private wgn_aux_wField As Double
        
        Private wgn_aux_wFieldSpecified As Boolean
        
        Private fc_hw_gn_calcField As Double
        
        Private fc_hw_gn_calcFieldSpecified As Boolean
        
        Private q_hw_g_outField As Double
        
        Private q_hw_g_outFieldSpecified As Boolean
        
        Private fc_h_gn_calcField As Double
        
        Private fc_h_gn_calcFieldSpecified As Boolean
        
        Private fc_h_gn_calc_istField As Double
        
        Private fc_h_gn_calc_istFieldSpecified As Boolean
        
        Private qh_g_outField As Double
        
        Private qh_g_outFieldSpecified As Boolean
        
        Private qh_g_out_istField As Double
        
        Private qh_g_out_istFieldSpecified As Boolean
        
        Private fc_w_gn_calcField As Double
        
        Private fc_w_gn_calcFieldSpecified As Boolean
        
        Private fc_w_gn_calc_istField As Double
        
        Private fc_w_gn_calc_istFieldSpecified As Boolean
        
        Private qw_g_outField As Double
        
        Private qw_g_outFieldSpecified As Boolean
        
        Private qw_g_out_istField As Double
        
        Private qw_g_out_istFieldSpecified As Boolean
        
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
        Public Property qgn_aux_ls_rbl_h() As Double
            Get
                Return Me.qgn_aux_ls_rbl_hField
            End Get
            Set
                Me.qgn_aux_ls_rbl_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qgn_aux_ls_rbl_hSpecified() As Boolean
            Get
                Return Me.qgn_aux_ls_rbl_hFieldSpecified
            End Get
            Set
                Me.qgn_aux_ls_rbl_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qgn_aux_ls_rbl_w() As Double
            Get
                Return Me.qgn_aux_ls_rbl_wField
            End Get
            Set
                Me.qgn_aux_ls_rbl_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qgn_aux_ls_rbl_wSpecified() As Boolean
            Get
                Return Me.qgn_aux_ls_rbl_wFieldSpecified
            End Get
            Set
                Me.qgn_aux_ls_rbl_wFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qgn_env_ls_rbl_h() As Double
            Get
                Return Me.qgn_env_ls_rbl_hField
            End Get
            Set
                Me.qgn_env_ls_rbl_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qgn_env_ls_rbl_hSpecified() As Boolean
            Get
                Return Me.qgn_env_ls_rbl_hFieldSpecified
            End Get
            Set
                Me.qgn_env_ls_rbl_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qgn_env_ls_rbl_w() As Double
            Get
                Return Me.qgn_env_ls_rbl_wField
            End Get
            Set
                Me.qgn_env_ls_rbl_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qgn_env_ls_rbl_wSpecified() As Boolean
            Get
                Return Me.qgn_env_ls_rbl_wFieldSpecified
            End Get
            Set
                Me.qgn_env_ls_rbl_wFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gn_ls_i() As Double
            Get
                Return Me.qh_gn_ls_iField
            End Get
            Set
                Me.qh_gn_ls_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gn_ls_iSpecified() As Boolean
            Get
                Return Me.qh_gn_ls_iFieldSpecified
            End Get
            Set
                Me.qh_gn_ls_iFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gn_in_i() As Double
            Get
                Return Me.qh_gn_in_iField
            End Get
            Set
                Me.qh_gn_in_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gn_in_iSpecified() As Boolean
            Get
                Return Me.qh_gn_in_iFieldSpecified
            End Get
            Set
                Me.qh_gn_in_iFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gn_ls_i() As Double
            Get
                Return Me.qw_gn_ls_iField
            End Get
            Set
                Me.qw_gn_ls_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gn_ls_iSpecified() As Boolean
            Get
                Return Me.qw_gn_ls_iFieldSpecified
            End Get
            Set
                Me.qw_gn_ls_iFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gn_in_i() As Double
            Get
                Return Me.qw_gn_in_iField
            End Get
            Set
                Me.qw_gn_in_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gn_in_iSpecified() As Boolean
            Get
                Return Me.qw_gn_in_iFieldSpecified
            End Get
            Set
                Me.qw_gn_in_iFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux() As Double
            Get
                Return Me.wgn_auxField
            End Get
            Set
                Me.wgn_auxField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_auxSpecified() As Boolean
            Get
                Return Me.wgn_auxFieldSpecified
            End Get
            Set
                Me.wgn_auxFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux_h() As Double
            Get
                Return Me.wgn_aux_hField
            End Get
            Set
                Me.wgn_aux_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_aux_hSpecified() As Boolean
            Get
                Return Me.wgn_aux_hFieldSpecified
            End Get
            Set
                Me.wgn_aux_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux_w() As Double
            Get
                Return Me.wgn_aux_wField
            End Get
            Set
                Me.wgn_aux_wField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_aux_wSpecified() As Boolean
            Get
                Return Me.wgn_aux_wFieldSpecified
            End Get
            Set
                Me.wgn_aux_wFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_hw_gn_calc() As Double
            Get
                Return Me.fc_hw_gn_calcField
            End Get
            Set
                Me.fc_hw_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_hw_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_hw_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_hw_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_hw_g_out() As Double
            Get
                Return Me.q_hw_g_outField
            End Get
            Set
                Me.q_hw_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_hw_g_outSpecified() As Boolean
            Get
                Return Me.q_hw_g_outFieldSpecified
            End Get
            Set
                Me.q_hw_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_h_gn_calc() As Double
            Get
                Return Me.fc_h_gn_calcField
            End Get
            Set
                Me.fc_h_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_h_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_h_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_h_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_h_gn_calc_ist() As Double
            Get
                Return Me.fc_h_gn_calc_istField
            End Get
            Set
                Me.fc_h_gn_calc_istField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_h_gn_calc_istSpecified() As Boolean
            Get
                Return Me.fc_h_gn_calc_istFieldSpecified
            End Get
            Set
                Me.fc_h_gn_calc_istFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out() As Double
            Get
                Return Me.qh_g_outField
            End Get
            Set
                Me.qh_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_outSpecified() As Boolean
            Get
                Return Me.qh_g_outFieldSpecified
            End Get
            Set
                Me.qh_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out_ist() As Double
            Get
                Return Me.qh_g_out_istField
            End Get
            Set
                Me.qh_g_out_istField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_out_istSpecified() As Boolean
            Get
                Return Me.qh_g_out_istFieldSpecified
            End Get
            Set
                Me.qh_g_out_istFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_w_gn_calc() As Double
            Get
                Return Me.fc_w_gn_calcField
            End Get
            Set
                Me.fc_w_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_w_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_w_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_w_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_w_gn_calc_ist() As Double
            Get
                Return Me.fc_w_gn_calc_istField
            End Get
            Set
                Me.fc_w_gn_calc_istField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_w_gn_calc_istSpecified() As Boolean
            Get
                Return Me.fc_w_gn_calc_istFieldSpecified
            End Get
            Set
                Me.fc_w_gn_calc_istFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out() As Double
            Get
                Return Me.qw_g_outField
            End Get
            Set
                Me.qw_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_outSpecified() As Boolean
            Get
                Return Me.qw_g_outFieldSpecified
            End Get
            Set
                Me.qw_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out_ist() As Double
            Get
                Return Me.qw_g_out_istField
            End Get
            Set
                Me.qw_g_out_istField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_out_istSpecified() As Boolean
            Get
                Return Me.qw_g_out_istFieldSpecified
            End Get
            Set
                Me.qw_g_out_istFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiCaldaieRendimentiType
        
        Private risultatiMensiliField() As risultatiCaldaieRendimentiMensiliType
        
        Private idField As Integer
        
        Private eta_gn_n_calcField As Double
        
        Private eta_gn_n_calcFieldSpecified As Boolean
        
        Private eta_gn_i_calcField As Double
        
        Private eta_gn_i_calcFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiCaldaieRendimentiMensiliType()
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_gn_n_calc() As Double
            Get
                Return Me.eta_gn_n_calcField
            End Get
            Set
                Me.eta_gn_n_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_gn_n_calcSpecified() As Boolean
            Get
                Return Me.eta_gn_n_calcFieldSpecified
            End Get
            Set
                Me.eta_gn_n_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_gn_i_calc() As Double
            Get
                Return Me.eta_gn_i_calcField
            End Get
            Set
                Me.eta_gn_i_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_gn_i_calcSpecified() As Boolean
            Get
                Return Me.eta_gn_i_calcFieldSpecified
            End Get
            Set
                Me.eta_gn_i_calcFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoCaldaieRendimentiType
        
        Private risultatiCaldaieRendimentiField() As risultatiCaldaieRendimentiType
        
        Private risultatiMensiliField() As risultatiGruppoCaldaieRendimentiMensiliType
        
        Private idField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiCaldaieRendimenti")>  _
        Public Property risultatiCaldaieRendimenti() As risultatiCaldaieRendimentiType()
            Get
                Return Me.risultatiCaldaieRendimentiField
            End Get
            Set
                Me.risultatiCaldaieRendimentiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiGruppoCaldaieRendimentiMensiliType()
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
    Public Class risultatiAriaCaldaMensiliType
        
        Private meseField As Integer
        
        Private fc_h_gn_calcField As Double
        
        Private fc_h_gn_calcFieldSpecified As Boolean
        
        Private qh_g_outField As Double
        
        Private qh_g_outFieldSpecified As Boolean
        
        Private qh_gs_outField As Double
        
        Private qh_gs_outFieldSpecified As Boolean
        
        Private qh_g_out_reqField As Double
        
        Private qh_g_out_reqFieldSpecified As Boolean
        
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
        Public Property fc_h_gn_calc() As Double
            Get
                Return Me.fc_h_gn_calcField
            End Get
            Set
                Me.fc_h_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_h_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_h_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_h_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out() As Double
            Get
                Return Me.qh_g_outField
            End Get
            Set
                Me.qh_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_outSpecified() As Boolean
            Get
                Return Me.qh_g_outFieldSpecified
            End Get
            Set
                Me.qh_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gs_out() As Double
            Get
                Return Me.qh_gs_outField
            End Get
            Set
                Me.qh_gs_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gs_outSpecified() As Boolean
            Get
                Return Me.qh_gs_outFieldSpecified
            End Get
            Set
                Me.qh_gs_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out_req() As Double
            Get
                Return Me.qh_g_out_reqField
            End Get
            Set
                Me.qh_g_out_reqField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_out_reqSpecified() As Boolean
            Get
                Return Me.qh_g_out_reqFieldSpecified
            End Get
            Set
                Me.qh_g_out_reqFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiAriaCaldaType
        
        Private risultatiMensiliField() As risultatiAriaCaldaMensiliType
        
        Private idField As Integer
        
        Private eta_ghField As Double
        
        Private eta_ghFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiAriaCaldaMensiliType()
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_gh() As Double
            Get
                Return Me.eta_ghField
            End Get
            Set
                Me.eta_ghField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_ghSpecified() As Boolean
            Get
                Return Me.eta_ghFieldSpecified
            End Get
            Set
                Me.eta_ghFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoAriaCaldaType
        
        Private risultatiAriaCaldaField() As risultatiAriaCaldaType
        
        Private risultatiMensiliField() As risultatiGruppoAriaCaldaMensiliType
        
        Private idField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiAriaCalda")>  _
        Public Property risultatiAriaCalda() As risultatiAriaCaldaType()
            Get
                Return Me.risultatiAriaCaldaField
            End Get
            Set
                Me.risultatiAriaCaldaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiGruppoAriaCaldaMensiliType()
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
    Public Class risultatiGruppoScaldaAcquaType
        
        Private risultatiScaldaAcquaField() As risultatiScaldaAcquaType
        
        Private risultatiMensiliField() As risultatiGruppoScaldaAcquaMensiliType
        
        Private idField As Integer
        
        Private efficienzaScaldaAcquaField As Double
        
        Private efficienzaScaldaAcquaFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiScaldaAcqua")>  _
        Public Property risultatiScaldaAcqua() As risultatiScaldaAcquaType()
            Get
                Return Me.risultatiScaldaAcquaField
            End Get
            Set
                Me.risultatiScaldaAcquaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiGruppoScaldaAcquaMensiliType()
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property efficienzaScaldaAcqua() As Double
            Get
                Return Me.efficienzaScaldaAcquaField
            End Get
            Set
                Me.efficienzaScaldaAcquaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property efficienzaScaldaAcquaSpecified() As Boolean
            Get
                Return Me.efficienzaScaldaAcquaFieldSpecified
            End Get
            Set
                Me.efficienzaScaldaAcquaFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiEffettoJouleMensiliType
        
        Private meseField As Integer
        
        Private fc_hw_gn_calcField As Double
        
        Private fc_hw_gn_calcFieldSpecified As Boolean
        
        Private q_hw_g_outField As Double
        
        Private q_hw_g_outFieldSpecified As Boolean
        
        Private fc_h_gn_calcField As Double
        
        Private fc_h_gn_calcFieldSpecified As Boolean
        
        Private qh_g_outField As Double
        
        Private qh_g_outFieldSpecified As Boolean
        
        Private fc_w_gn_calcField As Double
        
        Private fc_w_gn_calcFieldSpecified As Boolean
        
        Private qw_g_outField As Double
        
        Private qw_g_outFieldSpecified As Boolean
        
        Private qh_g_out_reqField As Double
        
        Private qh_g_out_reqFieldSpecified As Boolean
        
        Private qw_g_out_reqField As Double
        
        Private qw_g_out_reqFieldSpecified As Boolean
        
        Private qhw_g_out_reqField As Double
        
        Private qhw_g_out_reqFieldSpecified As Boolean
        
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
        Public Property fc_hw_gn_calc() As Double
            Get
                Return Me.fc_hw_gn_calcField
            End Get
            Set
                Me.fc_hw_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_hw_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_hw_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_hw_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_hw_g_out() As Double
            Get
                Return Me.q_hw_g_outField
            End Get
            Set
                Me.q_hw_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_hw_g_outSpecified() As Boolean
            Get
                Return Me.q_hw_g_outFieldSpecified
            End Get
            Set
                Me.q_hw_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_h_gn_calc() As Double
            Get
                Return Me.fc_h_gn_calcField
            End Get
            Set
                Me.fc_h_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_h_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_h_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_h_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out() As Double
            Get
                Return Me.qh_g_outField
            End Get
            Set
                Me.qh_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_outSpecified() As Boolean
            Get
                Return Me.qh_g_outFieldSpecified
            End Get
            Set
                Me.qh_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_w_gn_calc() As Double
            Get
                Return Me.fc_w_gn_calcField
            End Get
            Set
                Me.fc_w_gn_calcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_w_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_w_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_w_gn_calcFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out() As Double
            Get
                Return Me.qw_g_outField
            End Get
            Set
                Me.qw_g_outField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_outSpecified() As Boolean
            Get
                Return Me.qw_g_outFieldSpecified
            End Get
            Set
                Me.qw_g_outFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out_req() As Double
            Get
                Return Me.qh_g_out_reqField
            End Get
            Set
                Me.qh_g_out_reqField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_out_reqSpecified() As Boolean
            Get
                Return Me.qh_g_out_reqFieldSpecified
            End Get
            Set
                Me.qh_g_out_reqFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out_req() As Double
            Get
                Return Me.qw_g_out_reqField
            End Get
            Set
                Me.qw_g_out_reqField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_out_reqSpecified() As Boolean
            Get
                Return Me.qw_g_out_reqFieldSpecified
            End Get
            Set
                Me.qw_g_out_reqFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qhw_g_out_req() As Double
            Get
                Return Me.qhw_g_out_reqField
            End Get
            Set
                Me.qhw_g_out_reqField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qhw_g_out_reqSpecified() As Boolean
            Get
                Return Me.qhw_g_out_reqFieldSpecified
            End Get
            Set
                Me.qhw_g_out_reqFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoEffettoJouleType
        
        Private risultatiEffettoJouleField() As risultatiEffettoJouleType
        
        Private risultatiMensiliField() As risultatiGruppoEffettoJouleMensiliType
        
        Private idField As Integer
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiEffettoJoule")>  _
        Public Property risultatiEffettoJoule() As risultatiEffettoJouleType()
            Get
                Return Me.risultatiEffettoJouleField
            End Get
            Set
                Me.risultatiEffettoJouleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiGruppoEffettoJouleMensiliType()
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
    
End Namespace
