Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CENED_2_0_Report
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoPompeCaloreMensiliType
        Inherits risultatiGruppoCommonMensiliType
        
        Private theta_gField As Double
        
        Private theta_gFieldSpecified As Boolean
        
        Private theta_csField As Double
        
        Private theta_csFieldSpecified As Boolean
        
        Private q_gn_h_ambField As Double
        
        Private q_gn_h_ambFieldSpecified As Boolean
        
        Private q_gn_w_ambField As Double
        
        Private q_gn_w_ambFieldSpecified As Boolean
        
        Private qh_g_out_req_pdcField As Double
        
        Private qh_g_out_req_pdcFieldSpecified As Boolean
        
        Private qw_g_out_req_pdcField As Double
        
        Private qw_g_out_req_pdcFieldSpecified As Boolean
        
        Private qh_gn_in_pdcField As Double
        
        Private qh_gn_in_pdcFieldSpecified As Boolean
        
        Private qh_gs_out_pdcField As Double
        
        Private qh_gs_out_pdcFieldSpecified As Boolean
        
        Private qw_gn_in_pdcField As Double
        
        Private qw_gn_in_pdcFieldSpecified As Boolean
        
        Private qw_gs_out_pdcField As Double
        
        Private qw_gs_out_pdcFieldSpecified As Boolean
        
        Private wh_gn_pdcField As Double
        
        Private wh_gn_pdcFieldSpecified As Boolean
        
        Private ww_gn_pdcField As Double
        
        Private ww_gn_pdcFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_g() As Double
            Get
                Return Me.theta_gField
            End Get
            Set
                Me.theta_gField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gSpecified() As Boolean
            Get
                Return Me.theta_gFieldSpecified
            End Get
            Set
                Me.theta_gFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_cs() As Double
            Get
                Return Me.theta_csField
            End Get
            Set
                Me.theta_csField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_csSpecified() As Boolean
            Get
                Return Me.theta_csFieldSpecified
            End Get
            Set
                Me.theta_csFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_h_amb() As Double
            Get
                Return Me.q_gn_h_ambField
            End Get
            Set
                Me.q_gn_h_ambField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_h_ambSpecified() As Boolean
            Get
                Return Me.q_gn_h_ambFieldSpecified
            End Get
            Set
                Me.q_gn_h_ambFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_w_amb() As Double
            Get
                Return Me.q_gn_w_ambField
            End Get
            Set
                Me.q_gn_w_ambField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_w_ambSpecified() As Boolean
            Get
                Return Me.q_gn_w_ambFieldSpecified
            End Get
            Set
                Me.q_gn_w_ambFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out_req_pdc() As Double
            Get
                Return Me.qh_g_out_req_pdcField
            End Get
            Set
                Me.qh_g_out_req_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_out_req_pdcSpecified() As Boolean
            Get
                Return Me.qh_g_out_req_pdcFieldSpecified
            End Get
            Set
                Me.qh_g_out_req_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out_req_pdc() As Double
            Get
                Return Me.qw_g_out_req_pdcField
            End Get
            Set
                Me.qw_g_out_req_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_out_req_pdcSpecified() As Boolean
            Get
                Return Me.qw_g_out_req_pdcFieldSpecified
            End Get
            Set
                Me.qw_g_out_req_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gn_in_pdc() As Double
            Get
                Return Me.qh_gn_in_pdcField
            End Get
            Set
                Me.qh_gn_in_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gn_in_pdcSpecified() As Boolean
            Get
                Return Me.qh_gn_in_pdcFieldSpecified
            End Get
            Set
                Me.qh_gn_in_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gs_out_pdc() As Double
            Get
                Return Me.qh_gs_out_pdcField
            End Get
            Set
                Me.qh_gs_out_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gs_out_pdcSpecified() As Boolean
            Get
                Return Me.qh_gs_out_pdcFieldSpecified
            End Get
            Set
                Me.qh_gs_out_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gn_in_pdc() As Double
            Get
                Return Me.qw_gn_in_pdcField
            End Get
            Set
                Me.qw_gn_in_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gn_in_pdcSpecified() As Boolean
            Get
                Return Me.qw_gn_in_pdcFieldSpecified
            End Get
            Set
                Me.qw_gn_in_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gs_out_pdc() As Double
            Get
                Return Me.qw_gs_out_pdcField
            End Get
            Set
                Me.qw_gs_out_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gs_out_pdcSpecified() As Boolean
            Get
                Return Me.qw_gs_out_pdcFieldSpecified
            End Get
            Set
                Me.qw_gs_out_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_gn_pdc() As Double
            Get
                Return Me.wh_gn_pdcField
            End Get
            Set
                Me.wh_gn_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_gn_pdcSpecified() As Boolean
            Get
                Return Me.wh_gn_pdcFieldSpecified
            End Get
            Set
                Me.wh_gn_pdcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ww_gn_pdc() As Double
            Get
                Return Me.ww_gn_pdcField
            End Get
            Set
                Me.ww_gn_pdcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ww_gn_pdcSpecified() As Boolean
            Get
                Return Me.ww_gn_pdcFieldSpecified
            End Get
            Set
                Me.ww_gn_pdcFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoBiomassaMensiliType
        Inherits risultatiGruppoCommonMensiliType
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoCogeneratoriMensiliType
        Inherits risultatiGruppoCommonMensiliType
        
        Private indiceCongruitaSerbatoioAccumuloField As Double
        
        Private indiceCongruitaSerbatoioAccumuloFieldSpecified As Boolean
        
        Private beta_hwField As Double
        
        Private beta_hwFieldSpecified As Boolean
        
        Private q_gn_in_thField As Double
        
        Private q_gn_in_thFieldSpecified As Boolean
        
        Private q_gn_in_th_HField As Double
        
        Private q_gn_in_th_HFieldSpecified As Boolean
        
        Private q_gn_in_th_WField As Double
        
        Private q_gn_in_th_WFieldSpecified As Boolean
        
        Private q_gn_in_elField As Double
        
        Private q_gn_in_elFieldSpecified As Boolean
        
        Private q_gn_in_el_HField As Double
        
        Private q_gn_in_el_HFieldSpecified As Boolean
        
        Private q_gn_in_el_WField As Double
        
        Private q_gn_in_el_WFieldSpecified As Boolean
        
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
        
        Private qh_g_outField As Double
        
        Private qh_g_outFieldSpecified As Boolean
        
        Private fc_w_gn_calcField As Double
        
        Private fc_w_gn_calcFieldSpecified As Boolean
        
        Private qw_g_outField As Double
        
        Private qw_g_outFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property indiceCongruitaSerbatoioAccumulo() As Double
            Get
                Return Me.indiceCongruitaSerbatoioAccumuloField
            End Get
            Set
                Me.indiceCongruitaSerbatoioAccumuloField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indiceCongruitaSerbatoioAccumuloSpecified() As Boolean
            Get
                Return Me.indiceCongruitaSerbatoioAccumuloFieldSpecified
            End Get
            Set
                Me.indiceCongruitaSerbatoioAccumuloFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_hw() As Double
            Get
                Return Me.beta_hwField
            End Get
            Set
                Me.beta_hwField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property beta_hwSpecified() As Boolean
            Get
                Return Me.beta_hwFieldSpecified
            End Get
            Set
                Me.beta_hwFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_th() As Double
            Get
                Return Me.q_gn_in_thField
            End Get
            Set
                Me.q_gn_in_thField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_thSpecified() As Boolean
            Get
                Return Me.q_gn_in_thFieldSpecified
            End Get
            Set
                Me.q_gn_in_thFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_th_H() As Double
            Get
                Return Me.q_gn_in_th_HField
            End Get
            Set
                Me.q_gn_in_th_HField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_th_HSpecified() As Boolean
            Get
                Return Me.q_gn_in_th_HFieldSpecified
            End Get
            Set
                Me.q_gn_in_th_HFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_th_W() As Double
            Get
                Return Me.q_gn_in_th_WField
            End Get
            Set
                Me.q_gn_in_th_WField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_th_WSpecified() As Boolean
            Get
                Return Me.q_gn_in_th_WFieldSpecified
            End Get
            Set
                Me.q_gn_in_th_WFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_el() As Double
            Get
                Return Me.q_gn_in_elField
            End Get
            Set
                Me.q_gn_in_elField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_elSpecified() As Boolean
            Get
                Return Me.q_gn_in_elFieldSpecified
            End Get
            Set
                Me.q_gn_in_elFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_el_H() As Double
            Get
                Return Me.q_gn_in_el_HField
            End Get
            Set
                Me.q_gn_in_el_HField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_el_HSpecified() As Boolean
            Get
                Return Me.q_gn_in_el_HFieldSpecified
            End Get
            Set
                Me.q_gn_in_el_HFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_gn_in_el_W() As Double
            Get
                Return Me.q_gn_in_el_WField
            End Get
            Set
                Me.q_gn_in_el_WField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_gn_in_el_WSpecified() As Boolean
            Get
                Return Me.q_gn_in_el_WFieldSpecified
            End Get
            Set
                Me.q_gn_in_el_WFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux() As Double
            Get
                Return Me.wgn_auxField
            End Get
            Set
                Me.wgn_auxField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_auxSpecified() As Boolean
            Get
                Return Me.wgn_auxFieldSpecified
            End Get
            Set
                Me.wgn_auxFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux_h() As Double
            Get
                Return Me.wgn_aux_hField
            End Get
            Set
                Me.wgn_aux_hField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_aux_hSpecified() As Boolean
            Get
                Return Me.wgn_aux_hFieldSpecified
            End Get
            Set
                Me.wgn_aux_hFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wgn_aux_w() As Double
            Get
                Return Me.wgn_aux_wField
            End Get
            Set
                Me.wgn_aux_wField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wgn_aux_wSpecified() As Boolean
            Get
                Return Me.wgn_aux_wFieldSpecified
            End Get
            Set
                Me.wgn_aux_wFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_hw_gn_calc() As Double
            Get
                Return Me.fc_hw_gn_calcField
            End Get
            Set
                Me.fc_hw_gn_calcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_hw_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_hw_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_hw_gn_calcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property q_hw_g_out() As Double
            Get
                Return Me.q_hw_g_outField
            End Get
            Set
                Me.q_hw_g_outField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property q_hw_g_outSpecified() As Boolean
            Get
                Return Me.q_hw_g_outFieldSpecified
            End Get
            Set
                Me.q_hw_g_outFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_h_gn_calc() As Double
            Get
                Return Me.fc_h_gn_calcField
            End Get
            Set
                Me.fc_h_gn_calcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_h_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_h_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_h_gn_calcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out() As Double
            Get
                Return Me.qh_g_outField
            End Get
            Set
                Me.qh_g_outField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_outSpecified() As Boolean
            Get
                Return Me.qh_g_outFieldSpecified
            End Get
            Set
                Me.qh_g_outFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fc_w_gn_calc() As Double
            Get
                Return Me.fc_w_gn_calcField
            End Get
            Set
                Me.fc_w_gn_calcField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fc_w_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_w_gn_calcFieldSpecified
            End Get
            Set
                Me.fc_w_gn_calcFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_g_out() As Double
            Get
                Return Me.qw_g_outField
            End Get
            Set
                Me.qw_g_outField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_g_outSpecified() As Boolean
            Get
                Return Me.qw_g_outFieldSpecified
            End Get
            Set
                Me.qw_g_outFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoRetiTeleriscaldamentoMensiliType
        Inherits risultatiGruppoCommonMensiliType
        
        Private qh_gn_lsField As Double
        
        Private qh_gn_lsFieldSpecified As Boolean
        
        Private qw_gn_lsField As Double
        
        Private qw_gn_lsFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_gn_ls() As Double
            Get
                Return Me.qh_gn_lsField
            End Get
            Set
                Me.qh_gn_lsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_gn_lsSpecified() As Boolean
            Get
                Return Me.qh_gn_lsFieldSpecified
            End Get
            Set
                Me.qh_gn_lsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_gn_ls() As Double
            Get
                Return Me.qw_gn_lsField
            End Get
            Set
                Me.qw_gn_lsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_gn_lsSpecified() As Boolean
            Get
                Return Me.qw_gn_lsFieldSpecified
            End Get
            Set
                Me.qw_gn_lsFieldSpecified = value
            End Set
        End Property
    End Class
    
    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoSolareTermicoMensiliType
        Inherits risultatiGruppoCommonMensiliType
        
        Private qh_stg_reqField As Double
        
        Private qh_stg_reqFieldSpecified As Boolean
        
        Private qw_stg_reqField As Double
        
        Private qw_stg_reqFieldSpecified As Boolean
        
        Private sf_x_hField As Double
        
        Private sf_x_hFieldSpecified As Boolean
        
        Private sf_x_wField As Double
        
        Private sf_x_wFieldSpecified As Boolean
        
        Private qh_stgField As Double
        
        Private qh_stgFieldSpecified As Boolean
        
        Private qw_stgField As Double
        
        Private qw_stgFieldSpecified As Boolean
        
        Private wh_stg_inField As Double
        
        Private wh_stg_inFieldSpecified As Boolean
        
        Private ww_stg_inField As Double
        
        Private ww_stg_inFieldSpecified As Boolean
        
        Private qh_stg_d_lsField As Double
        
        Private qh_stg_d_lsFieldSpecified As Boolean
        
        Private qw_stg_d_lsField As Double
        
        Private qw_stg_d_lsFieldSpecified As Boolean
        
        Private qh_stg_ls_rvdField As Double
        
        Private qh_stg_ls_rvdFieldSpecified As Boolean
        
        Private qh_sol_inField As Double
        
        Private qh_sol_inFieldSpecified As Boolean
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_stg_req() As Double
            Get
                Return Me.qh_stg_reqField
            End Get
            Set
                Me.qh_stg_reqField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_stg_reqSpecified() As Boolean
            Get
                Return Me.qh_stg_reqFieldSpecified
            End Get
            Set
                Me.qh_stg_reqFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_stg_req() As Double
            Get
                Return Me.qw_stg_reqField
            End Get
            Set
                Me.qw_stg_reqField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_stg_reqSpecified() As Boolean
            Get
                Return Me.qw_stg_reqFieldSpecified
            End Get
            Set
                Me.qw_stg_reqFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sf_x_h() As Double
            Get
                Return Me.sf_x_hField
            End Get
            Set
                Me.sf_x_hField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sf_x_hSpecified() As Boolean
            Get
                Return Me.sf_x_hFieldSpecified
            End Get
            Set
                Me.sf_x_hFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sf_x_w() As Double
            Get
                Return Me.sf_x_wField
            End Get
            Set
                Me.sf_x_wField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sf_x_wSpecified() As Boolean
            Get
                Return Me.sf_x_wFieldSpecified
            End Get
            Set
                Me.sf_x_wFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_stg() As Double
            Get
                Return Me.qh_stgField
            End Get
            Set
                Me.qh_stgField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_stgSpecified() As Boolean
            Get
                Return Me.qh_stgFieldSpecified
            End Get
            Set
                Me.qh_stgFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_stg() As Double
            Get
                Return Me.qw_stgField
            End Get
            Set
                Me.qw_stgField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_stgSpecified() As Boolean
            Get
                Return Me.qw_stgFieldSpecified
            End Get
            Set
                Me.qw_stgFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wh_stg_in() As Double
            Get
                Return Me.wh_stg_inField
            End Get
            Set
                Me.wh_stg_inField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wh_stg_inSpecified() As Boolean
            Get
                Return Me.wh_stg_inFieldSpecified
            End Get
            Set
                Me.wh_stg_inFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ww_stg_in() As Double
            Get
                Return Me.ww_stg_inField
            End Get
            Set
                Me.ww_stg_inField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ww_stg_inSpecified() As Boolean
            Get
                Return Me.ww_stg_inFieldSpecified
            End Get
            Set
                Me.ww_stg_inFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_stg_d_ls() As Double
            Get
                Return Me.qh_stg_d_lsField
            End Get
            Set
                Me.qh_stg_d_lsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_stg_d_lsSpecified() As Boolean
            Get
                Return Me.qh_stg_d_lsFieldSpecified
            End Get
            Set
                Me.qh_stg_d_lsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_stg_d_ls() As Double
            Get
                Return Me.qw_stg_d_lsField
            End Get
            Set
                Me.qw_stg_d_lsField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_stg_d_lsSpecified() As Boolean
            Get
                Return Me.qw_stg_d_lsFieldSpecified
            End Get
            Set
                Me.qw_stg_d_lsFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_stg_ls_rvd() As Double
            Get
                Return Me.qh_stg_ls_rvdField
            End Get
            Set
                Me.qh_stg_ls_rvdField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_stg_ls_rvdSpecified() As Boolean
            Get
                Return Me.qh_stg_ls_rvdFieldSpecified
            End Get
            Set
                Me.qh_stg_ls_rvdFieldSpecified = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_sol_in() As Double
            Get
                Return Me.qh_sol_inField
            End Get
            Set
                Me.qh_sol_inField = value
            End Set
        End Property
        
        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_sol_inSpecified() As Boolean
            Get
                Return Me.qh_sol_inFieldSpecified
            End Get
            Set
                Me.qh_sol_inFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
