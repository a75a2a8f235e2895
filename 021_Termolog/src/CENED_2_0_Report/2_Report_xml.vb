' Maps part of the energy report's XML onto objects that XmlSerializer reads and writes. A
' risultatiSistemiImpiantisticiType holds five lists of system records. Each system record holds
' its pipe results and, in risultatiMensili, one monthly record per element. The monthly records
' carry their numeric results as XML attributes. Every Double attribute here, and the integer
' calcoloPerditeDaTabella, is paired with an XmlIgnore'd Boolean "Specified" flag that decides
' whether the attribute is written, so callers must set both. Only the id attributes are written
' unconditionally, and no accessor does more than store or return its backing field.
Imports System.Xml
Imports System.Xml.Schema
Imports System.Xml.Serialization
Imports System.Xml.XPath

Namespace CENED_2_0_Report
    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemaRiscMensiliType
        Inherits risultatiSistemaRiscComuniMensiliType

        ''' <summary>
        ''' Backing store for sf_x_h. A Double starts at 0, so without the companion flag a value
        ''' that was never set and a real 0 would look the same in the XML.
        ''' </summary>
        Private sf_x_hField As Double

        ''' <summary>
        ''' Follows the XmlSerializer "Specified" convention. When this is False, the sf_x_h
        ''' attribute is left out of the output. When reading, the serializer sets it True only if
        ''' the attribute was present. Assigning sf_x_h never changes this flag.
        ''' </summary>
        Private sf_x_hFieldSpecified As Boolean

        ''' <summary>
        ''' This and every later value/flag pair in this class follow the same rule as sf_x_h. The
        ''' Double holds the number, and the Boolean alone decides whether that number reaches the
        ''' XML.
        ''' </summary>
        Private wh_stg_inField As Double

        Private wh_stg_inFieldSpecified As Boolean

        ''' <summary>
        ''' Default state is qh_stg_ls_rvd = 0 with the flag False, which writes nothing. This is
        ''' the same as leaving the property untouched.
        ''' </summary>
        Private qh_stg_ls_rvdField As Double

        Private qh_stg_ls_rvdFieldSpecified As Boolean

        Private qh_sol_inField As Double

        Private qh_sol_inFieldSpecified As Boolean

        ''' <summary>
        ''' The qh_d1_out and wh_d1_out pairs are independent of each other. Setting one flag True
        ''' does not cause the other attribute to be written.
        ''' </summary>
        Private qh_d1_outField As Double

        Private qh_d1_outFieldSpecified As Boolean

        Private wh_d1_outField As Double

        Private wh_d1_outFieldSpecified As Boolean

        ''' <summary>
        ''' Holds the somma_vhv_im attribute value. It is stored as given, and no summing happens in
        ''' this class, whatever the name suggests.
        ''' </summary>
        Private somma_vhv_imField As Double

        Private somma_vhv_imFieldSpecified As Boolean

        Private somma_v_star_hv_imField As Double

        Private somma_v_star_hv_imFieldSpecified As Boolean

        ''' <summary>
        ''' As with the other Doubles, NaN or infinity can be stored without any check. XmlConvert
        ''' would write them as "NaN" or "INF" if the flag is True.
        ''' </summary>
        Private delta_th_d1Field As Double

        Private delta_th_d1FieldSpecified As Boolean

        Private fch_d1_tab_outField As Double

        Private fch_d1_tab_outFieldSpecified As Boolean

        ''' <summary>
        ''' qh_d_tab_ls, wh_d1_tab and qh_d1_tab_in also exist in risultatiSistemaMensiliType. There
        ''' they have their own fields, and the two classes share no state.
        ''' </summary>
        Private qh_d_tab_lsField As Double

        Private qh_d_tab_lsFieldSpecified As Boolean

        Private wh_d1_tabField As Double

        Private wh_d1_tabFieldSpecified As Boolean

        Private qh_d1_tab_inField As Double

        Private qh_d1_tab_inFieldSpecified As Boolean

        ''' <summary>
        ''' Last value/flag pair of this class. Any further attributes of a heating monthly record
        ''' come from the inherited risultatiSistemaRiscComuniMensiliType, whose public members
        ''' XmlSerializer writes as well.
        ''' </summary>
        Private fch_d1_an_outField As Double

        Private fch_d1_an_outFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property sf_x_h() As Double
            Get
                ' Returns the stored number even when sf_x_hSpecified is False. A reader of
                ' deserialized data must check the flag to tell a missing attribute from a value
                ' of 0.
                Return Me.sf_x_hField
            End Get
            Set(value As Double)
                ' Stores the value only. For example, sf_x_h = 2.5 with sf_x_hSpecified left False
                ' produces no sf_x_h attribute, so the flag must also be set to True.
                Me.sf_x_hField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sf_x_hSpecified() As Boolean
            Get
                ' Reports whether sf_x_h was present when the object was filled from XML, or
                ' whether it will be written on the next serialization.
                Return Me.sf_x_hFieldSpecified
            End Get
            Set(value As Boolean)
                ' Setting this True without ever assigning sf_x_h writes sf_x_h="0". Setting it
                ' False hides a value already stored without erasing it.
                Me.sf_x_hFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_stg_in() As Double
            Get
                ' Written through XmlConvert, so 1234.5 appears as wh_stg_in="1234.5" whatever the
                ' thread's culture. The same text is parsed back on reading.
                Return Me.wh_stg_inField
            End Get
            Set(value As Double)
                ' Plain assignment with no range check. Negative values are stored and written
                ' unchanged.
                Me.wh_stg_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_stg_inSpecified() As Boolean
            Get
                ' False after deserializing an element that lacked wh_stg_in. The property
                ' wh_stg_in then keeps its default of 0.
                Return Me.wh_stg_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_stg_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_stg_ls_rvd() As Double
            Get
                Return Me.qh_stg_ls_rvdField
            End Get
            Set(value As Double)
                Me.qh_stg_ls_rvdField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_stg_ls_rvdSpecified() As Boolean
            Get
                Return Me.qh_stg_ls_rvdFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_stg_ls_rvdFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_sol_in() As Double
            Get
                Return Me.qh_sol_inField
            End Get
            Set(value As Double)
                ' Assigning qh_sol_in does not imply qh_sol_inSpecified. Code that fills these
                ' records must set the matching flag for each value it wants in the report.
                Me.qh_sol_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_sol_inSpecified() As Boolean
            Get
                Return Me.qh_sol_inFieldSpecified
            End Get
            Set(value As Boolean)
                ' Worked case: qh_sol_in = 0 with this flag True writes qh_sol_in="0". With the
                ' flag False the attribute is absent, and reading back gives 0 with the flag
                ' False.
                Me.qh_sol_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_d1_out() As Double
            Get
                Return Me.qh_d1_outField
            End Get
            Set(value As Double)
                Me.qh_d1_outField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_d1_outSpecified() As Boolean
            Get
                Return Me.qh_d1_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_d1_outFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_d1_out() As Double
            Get
                Return Me.wh_d1_outField
            End Get
            Set(value As Double)
                Me.wh_d1_outField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_d1_outSpecified() As Boolean
            Get
                Return Me.wh_d1_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_d1_outFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property somma_vhv_im() As Double
            Get
                Return Me.somma_vhv_imField
            End Get
            Set(value As Double)
                Me.somma_vhv_imField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property somma_vhv_imSpecified() As Boolean
            Get
                Return Me.somma_vhv_imFieldSpecified
            End Get
            Set(value As Boolean)
                Me.somma_vhv_imFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property somma_v_star_hv_im() As Double
            Get
                Return Me.somma_v_star_hv_imField
            End Get
            Set(value As Double)
                ' Stores somma_v_star_hv_im independently of somma_vhv_im. Neither setter reads or
                ' updates the other.
                Me.somma_v_star_hv_imField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property somma_v_star_hv_imSpecified() As Boolean
            Get
                Return Me.somma_v_star_hv_imFieldSpecified
            End Get
            Set(value As Boolean)
                Me.somma_v_star_hv_imFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property delta_th_d1() As Double
            Get
                Return Me.delta_th_d1Field
            End Get
            Set(value As Double)
                Me.delta_th_d1Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property delta_th_d1Specified() As Boolean
            Get
                Return Me.delta_th_d1FieldSpecified
            End Get
            Set(value As Boolean)
                Me.delta_th_d1FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fch_d1_tab_out() As Double
            Get
                Return Me.fch_d1_tab_outField
            End Get
            Set(value As Double)
                ' Stores fch_d1_tab_out. The tabular and analytic values (fch_d1_tab_out,
                ' fch_d1_an_out) are separate attributes, and nothing here chooses between them.
                Me.fch_d1_tab_outField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fch_d1_tab_outSpecified() As Boolean
            Get
                Return Me.fch_d1_tab_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fch_d1_tab_outFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_d_tab_ls() As Double
            Get
                Return Me.qh_d_tab_lsField
            End Get
            Set(value As Double)
                Me.qh_d_tab_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_d_tab_lsSpecified() As Boolean
            Get
                Return Me.qh_d_tab_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_d_tab_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_d1_tab() As Double
            Get
                Return Me.wh_d1_tabField
            End Get
            Set(value As Double)
                Me.wh_d1_tabField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_d1_tabSpecified() As Boolean
            Get
                Return Me.wh_d1_tabFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_d1_tabFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_d1_tab_in() As Double
            Get
                Return Me.qh_d1_tab_inField
            End Get
            Set(value As Double)
                Me.qh_d1_tab_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_d1_tab_inSpecified() As Boolean
            Get
                Return Me.qh_d1_tab_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_d1_tab_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fch_d1_an_out() As Double
            Get
                Return Me.fch_d1_an_outField
            End Get
            Set(value As Double)
                ' Last setter of this class. As with all the others, it only assigns the field, so
                ' validation must happen before the value arrives here.
                Me.fch_d1_an_outField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fch_d1_an_outSpecified() As Boolean
            Get
                Return Me.fch_d1_an_outFieldSpecified
            End Get
            Set(value As Boolean)
                ' Controls fch_d1_an_out alone. Clearing it removes that attribute from the output
                ' while leaving the stored number in place.
                Me.fch_d1_an_outFieldSpecified = value
            End Set
        End Property


    End Class


    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemaMensiliType
        Inherits risultatiSistemaComuniMensiliType

        ''' <summary>
        ''' First value/flag pair of the monthly record used by risultatiSistemaType. It works
        ''' exactly like the pairs in the heating monthly record above.
        ''' </summary>
        Private qw_s_ls_3Field As Double

        Private qw_s_ls_3FieldSpecified As Boolean

        ''' <summary>
        ''' Holds the sfx_w attribute value. Like every Double here, it is written only while
        ''' sfx_wSpecified is True.
        ''' </summary>
        Private sfx_wField As Double

        Private sfx_wFieldSpecified As Boolean

        Private qw_sol_inField As Double

        Private qw_sol_inFieldSpecified As Boolean

        Private ww_stg_inField As Double

        Private ww_stg_inFieldSpecified As Boolean

        ''' <summary>
        ''' Same attribute name as in risultatiSistemaRiscMensiliType, but this is a separate field
        ''' in a separate class. Changing one record never affects the other.
        ''' </summary>
        Private wh_d1_tabField As Double

        Private wh_d1_tabFieldSpecified As Boolean

        Private qh_d_tab_lsField As Double

        Private qh_d_tab_lsFieldSpecified As Boolean

        ''' <summary>
        ''' qc_d_tab_ls sits beside qh_d_tab_ls. Each has its own flag, so either can appear without
        ''' the other.
        ''' </summary>
        Private qc_d_tab_lsField As Double

        Private qc_d_tab_lsFieldSpecified As Boolean

        Private qh_d1_tab_inField As Double

        Private qh_d1_tab_inFieldSpecified As Boolean

        ''' <summary>
        ''' Stored as a single number that is written as given. This class does no accumulation
        ''' despite the sum_ prefix.
        ''' </summary>
        Private sum_q_nw_mField As Double

        Private sum_q_nw_mFieldSpecified As Boolean

        Private sum_qw_e_inField As Double

        Private sum_qw_e_inFieldSpecified As Boolean

        Private qw_d_lField As Double

        Private qw_d_lFieldSpecified As Boolean

        Private qz_rl_dField As Double

        Private qz_rl_dFieldSpecified As Boolean

        Private qw_d_inField As Double

        Private qw_d_inFieldSpecified As Boolean

        ''' <summary>
        ''' Example: deltaT = 1.5 with deltaTSpecified = True is written as deltaT="1.5". With the
        ''' flag False the attribute is omitted, even though 1.5 stays in the field.
        ''' </summary>
        Private deltaTField As Double

        Private deltaTFieldSpecified As Boolean

        Private qw_dr_lsField As Double

        Private qw_dr_lsFieldSpecified As Boolean

        ''' <summary>
        ''' The ww_dr, qw_dr_l and qw_dr_ls pairs are three independent attributes. The serializer
        ''' writes each one based on its own flag.
        ''' </summary>
        Private ww_drField As Double

        Private ww_drFieldSpecified As Boolean

        Private qw_dr_lField As Double

        Private qw_dr_lFieldSpecified As Boolean

        Private qw_s_lsField As Double

        Private qw_s_lsFieldSpecified As Boolean

        ''' <summary>
        ''' Holds the vw_si attribute value, stored unchanged. A value of 0 is only distinguishable
        ''' from "absent" through vw_siSpecified.
        ''' </summary>
        Private vw_siField As Double

        Private vw_siFieldSpecified As Boolean

        Private ww_aField As Double

        Private ww_aFieldSpecified As Boolean

        Private sum_qw_du_lsField As Double

        Private sum_qw_du_lsFieldSpecified As Boolean

        ''' <summary>
        ''' Last pair of this class. Attributes shared by monthly records come from the inherited
        ''' risultatiSistemaComuniMensiliType.
        ''' </summary>
        Private qw_s_outField As Double

        Private qw_s_outFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_s_ls_3() As Double
            Get
                ' Returns qw_s_ls_3 whether or not its flag is set. Consumers should test
                ' qw_s_ls_3Specified first when absence matters.
                Return Me.qw_s_ls_3Field
            End Get
            Set(value As Double)
                ' Stores the number only, and qw_s_ls_3Specified must be set for it to be written.
                Me.qw_s_ls_3Field = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_s_ls_3Specified() As Boolean
            Get
                ' Filled by the serializer on reading: True only when qw_s_ls_3 appeared in the
                ' element.
                Return Me.qw_s_ls_3FieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_s_ls_3FieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property sfx_w() As Double
            Get
                Return Me.sfx_wField
            End Get
            Set(value As Double)
                Me.sfx_wField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sfx_wSpecified() As Boolean
            Get
                Return Me.sfx_wFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sfx_wFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_sol_in() As Double
            Get
                Return Me.qw_sol_inField
            End Get
            Set(value As Double)
                Me.qw_sol_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_sol_inSpecified() As Boolean
            Get
                Return Me.qw_sol_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_sol_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_stg_in() As Double
            Get
                Return Me.ww_stg_inField
            End Get
            Set(value As Double)
                Me.ww_stg_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_stg_inSpecified() As Boolean
            Get
                Return Me.ww_stg_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_stg_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_d1_tab() As Double
            Get
                Return Me.wh_d1_tabField
            End Get
            Set(value As Double)
                Me.wh_d1_tabField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_d1_tabSpecified() As Boolean
            Get
                Return Me.wh_d1_tabFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_d1_tabFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_d_tab_ls() As Double
            Get
                Return Me.qh_d_tab_lsField
            End Get
            Set(value As Double)
                Me.qh_d_tab_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_d_tab_lsSpecified() As Boolean
            Get
                Return Me.qh_d_tab_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_d_tab_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qc_d_tab_ls() As Double
            Get
                Return Me.qc_d_tab_lsField
            End Get
            Set(value As Double)
                Me.qc_d_tab_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qc_d_tab_lsSpecified() As Boolean
            Get
                Return Me.qc_d_tab_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qc_d_tab_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_d1_tab_in() As Double
            Get
                Return Me.qh_d1_tab_inField
            End Get
            Set(value As Double)
                Me.qh_d1_tab_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_d1_tab_inSpecified() As Boolean
            Get
                Return Me.qh_d1_tab_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_d1_tab_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property sum_q_nw_m() As Double
            Get
                ' Returns the value read from the sum_q_nw_m attribute, or 0 if it was never set
                ' or was absent.
                Return Me.sum_q_nw_mField
            End Get
            Set(value As Double)
                Me.sum_q_nw_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sum_q_nw_mSpecified() As Boolean
            Get
                Return Me.sum_q_nw_mFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sum_q_nw_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property sum_qw_e_in() As Double
            Get
                Return Me.sum_qw_e_inField
            End Get
            Set(value As Double)
                Me.sum_qw_e_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sum_qw_e_inSpecified() As Boolean
            Get
                Return Me.sum_qw_e_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sum_qw_e_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_d_l() As Double
            Get
                Return Me.qw_d_lField
            End Get
            Set(value As Double)
                Me.qw_d_lField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_d_lSpecified() As Boolean
            Get
                Return Me.qw_d_lFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_d_lFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qz_rl_d() As Double
            Get
                Return Me.qz_rl_dField
            End Get
            Set(value As Double)
                Me.qz_rl_dField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qz_rl_dSpecified() As Boolean
            Get
                Return Me.qz_rl_dFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qz_rl_dFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_d_in() As Double
            Get
                Return Me.qw_d_inField
            End Get
            Set(value As Double)
                Me.qw_d_inField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_d_inSpecified() As Boolean
            Get
                Return Me.qw_d_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_d_inFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property deltaT() As Double
            Get
                Return Me.deltaTField
            End Get
            Set(value As Double)
                ' Plain assignment. Because deltaTSpecified is not touched, an unflagged deltaT
                ' silently stays out of the XML.
                Me.deltaTField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property deltaTSpecified() As Boolean
            Get
                Return Me.deltaTFieldSpecified
            End Get
            Set(value As Boolean)
                Me.deltaTFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_dr_ls() As Double
            Get
                Return Me.qw_dr_lsField
            End Get
            Set(value As Double)
                Me.qw_dr_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_dr_lsSpecified() As Boolean
            Get
                Return Me.qw_dr_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_dr_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_dr() As Double
            Get
                Return Me.ww_drField
            End Get
            Set(value As Double)
                Me.ww_drField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_drSpecified() As Boolean
            Get
                Return Me.ww_drFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_drFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_dr_l() As Double
            Get
                Return Me.qw_dr_lField
            End Get
            Set(value As Double)
                Me.qw_dr_lField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_dr_lSpecified() As Boolean
            Get
                Return Me.qw_dr_lFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_dr_lFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_s_ls() As Double
            Get
                Return Me.qw_s_lsField
            End Get
            Set(value As Double)
                ' Stores qw_s_ls. This value is unrelated in code to qw_s_ls_3, and each has its
                ' own flag.
                Me.qw_s_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_s_lsSpecified() As Boolean
            Get
                Return Me.qw_s_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_s_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property vw_si() As Double
            Get
                Return Me.vw_siField
            End Get
            Set(value As Double)
                Me.vw_siField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property vw_siSpecified() As Boolean
            Get
                Return Me.vw_siFieldSpecified
            End Get
            Set(value As Boolean)
                Me.vw_siFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_a() As Double
            Get
                Return Me.ww_aField
            End Get
            Set(value As Double)
                Me.ww_aField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_aSpecified() As Boolean
            Get
                Return Me.ww_aFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_aFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property sum_qw_du_ls() As Double
            Get
                Return Me.sum_qw_du_lsField
            End Get
            Set(value As Double)
                Me.sum_qw_du_lsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property sum_qw_du_lsSpecified() As Boolean
            Get
                Return Me.sum_qw_du_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sum_qw_du_lsFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_s_out() As Double
            Get
                Return Me.qw_s_outField
            End Get
            Set(value As Double)
                ' Stores qw_s_out. Like all setters here, it accepts any Double, including NaN.
                Me.qw_s_outField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_s_outSpecified() As Boolean
            Get
                Return Me.qw_s_outFieldSpecified
            End Get
            Set(value As Boolean)
                ' Final flag of the monthly record. Clearing it drops qw_s_out from the output
                ' without erasing the stored value.
                Me.qw_s_outFieldSpecified = value
            End Set
        End Property

    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemaType
        Inherits risultatiSistemaComuniType

        ''' <summary>
        ''' Mapped through XmlArrayItem, so the XML has a tubiRicircolo wrapper element containing
        ''' one tuboRicircolo child per entry. IsNullable False means entries are not written as
        ''' xsi:nil elements.
        ''' </summary>
        Private tubiRicircoloField() As risultatiTuboRicircoloType

        ''' <summary>
        ''' Mapped through XmlElement, so the array is flattened. Each entry becomes a sibling
        ''' risultatiMensili element directly inside the system element with no wrapper, holding one
        ''' risultatiSistemaMensiliType.
        ''' </summary>
        Private risultatiMensiliField() As risultatiSistemaMensiliType

        ''' <summary>
        ''' Has no Specified flag, so id is always written. A record whose id was never assigned
        ''' appears as id="0".
        ''' </summary>
        Private idField As Integer

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("tuboRicircolo", IsNullable:=False)>
        Public Property tubiRicircolo() As risultatiTuboRicircoloType()
            Get
                ' Returns the same array instance, not a copy. Replacing an element of the
                ' returned array changes what will be serialized.
                Return Me.tubiRicircoloField
            End Get
            Set(value As risultatiTuboRicircoloType())
                ' Replaces the whole array reference. Assigning Nothing leaves no tubiRicircolo
                ' wrapper in the output.
                Me.tubiRicircoloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
        Public Property risultatiMensili() As risultatiSistemaMensiliType()
            Get
                ' Returns the monthly records in array order, which is the order in which the
                ' serializer writes the risultatiMensili elements.
                Return Me.risultatiMensiliField
            End Get
            Set(value As risultatiSistemaMensiliType())
                ' Takes the caller's array by reference. Later changes the caller makes to that
                ' array are seen here too.
                Me.risultatiMensiliField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                ' The integer id attribute, returned as stored. Nothing here checks that ids are
                ' unique among systems.
                Return Me.idField
            End Get
            Set(value As Integer)
                ' Any Integer is accepted, including 0 and negatives, and it is always emitted.
                Me.idField = value
            End Set
        End Property


    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemiImpiantisticiType

        ''' <summary>
        ''' All five lists name their items "sistema". The wrapper element, named after the property
        ''' (sistemiAcs here), tells the reader which record type to build. This list builds
        ''' risultatiSistemaType, whose monthly records are risultatiSistemaMensiliType.
        ''' </summary>
        Private sistemiAcsField() As risultatiSistemaType

        ''' <summary>
        ''' Heating list: each sistema inside sistemiRisc becomes a risultatiSistemaRiscType, whose
        ''' monthly records are risultatiSistemaRiscMensiliType.
        ''' </summary>
        Private sistemiRiscField() As risultatiSistemaRiscType

        ''' <summary>
        ''' Each sistema inside sistemiVent becomes a risultatiSistemaVentType.
        ''' </summary>
        Private sistemiVentField() As risultatiSistemaVentType

        ''' <summary>
        ''' Uses the same "sistema" item name as the other lists. Only the sistemiRaf wrapper
        ''' separates these items from the other lists.
        ''' </summary>
        Private sistemiRafField() As risultatiSistemaRafType

        ''' <summary>
        ''' Same wrapper-plus-"sistema" layout as the four lists above, with items of
        ''' risultatiSistemaTraspType.
        ''' </summary>
        Private sistemiTraspField() As risultatiSistemaTraspType

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=False)>
        Public Property sistemiAcs() As risultatiSistemaType()
            Get
                ' Returns the array as held, which is Nothing if no sistemiAcs list has been set.
                Return Me.sistemiAcsField
            End Get
            Set(value As risultatiSistemaType())
                ' Assigning Nothing removes the sistemiAcs wrapper from the output. An empty array
                ' is a different value from Nothing.
                Me.sistemiAcsField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=False)>
        Public Property sistemiRisc() As risultatiSistemaRiscType()
            Get
                Return Me.sistemiRiscField
            End Get
            Set(value As risultatiSistemaRiscType())
                ' Replaces the heating list by reference. The records inside are the caller's own
                ' objects, not copies.
                Me.sistemiRiscField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=False)>
        Public Property sistemiVent() As risultatiSistemaVentType()
            Get
                Return Me.sistemiVentField
            End Get
            Set(value As risultatiSistemaVentType())
                Me.sistemiVentField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=False)>
        Public Property sistemiRaf() As risultatiSistemaRafType()
            Get
                Return Me.sistemiRafField
            End Get
            Set(value As risultatiSistemaRafType())
                ' Stores the sistemiRaf array reference with no checks on its contents.
                Me.sistemiRafField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=False)>
        Public Property sistemiTrasp() As risultatiSistemaTraspType()
            Get
                Return Me.sistemiTraspField
            End Get
            Set(value As risultatiSistemaTraspType())
                ' Last setter of the container. Each of the five lists is set and serialized
                ' independently of the others.
                Me.sistemiTraspField = value
            End Set
        End Property
    End Class


    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemaRiscType
        Inherits risultatiComuniType

        ''' <summary>
        ''' Flattened like risultatiMensili: repeated tuboPrimario elements sit directly in the
        ''' system element. This differs from tubiRicircolo in risultatiSistemaType, which uses a
        ''' wrapper.
        ''' </summary>
        Private tuboPrimarioField() As risultatiTuboPrimarioType

        ''' <summary>
        ''' Monthly records for a heating system, of risultatiSistemaRiscMensiliType. Each one
        ''' writes only the attributes whose flags are True.
        ''' </summary>
        Private risultatiMensiliField() As risultatiSistemaRiscMensiliType

        ''' <summary>
        ''' Always written, like the other id attributes. Remaining shared attributes come from the
        ''' inherited risultatiComuniType.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' An Integer stored as written, with no meaning enforced here. Unlike id, it has a
        ''' Specified flag, so it can be omitted entirely.
        ''' </summary>
        Private calcoloPerditeDaTabellaField As Integer

        ''' <summary>
        ''' When False, calcoloPerditeDaTabella is left out of the output, even if a nonzero value
        ''' is stored.
        ''' </summary>
        Private calcoloPerditeDaTabellaFieldSpecified As Boolean

        Private f_c_v_hField As Double

        Private f_c_v_hFieldSpecified As Boolean

        Private w_ha_da_puntoField As Double

        Private w_ha_da_puntoFieldSpecified As Boolean

        ''' <summary>
        ''' eta_dh and eta_dh_c are separate attributes with separate flags. No code here relates
        ''' one to the other.
        ''' </summary>
        Private eta_dhField As Double

        Private eta_dhFieldSpecified As Boolean

        Private eta_dh_cField As Double

        Private eta_dh_cFieldSpecified As Boolean

        ''' <summary>
        ''' Holds somma_v_h_s_des as a single stored number. No summation happens in this class.
        ''' </summary>
        Private somma_v_h_s_desField As Double

        Private somma_v_h_s_desFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("tuboPrimario")>
        Public Property tuboPrimario() As risultatiTuboPrimarioType()
            Get
                ' Returns the pipe array by reference, which is Nothing when no tuboPrimario
                ' element was read or set.
                Return Me.tuboPrimarioField
            End Get
            Set(value As risultatiTuboPrimarioType())
                Me.tuboPrimarioField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
        Public Property risultatiMensili() As risultatiSistemaRiscMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set(value As risultatiSistemaRiscMensiliType())
                Me.risultatiMensiliField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(value As Integer)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property calcoloPerditeDaTabella() As Integer
            Get
                ' Returns the stored integer, which is 0 when the attribute was absent from the
                ' input.
                Return Me.calcoloPerditeDaTabellaField
            End Get
            Set(value As Integer)
                ' Stores the integer only, so calcoloPerditeDaTabellaSpecified must be set for it
                ' to be written.
                Me.calcoloPerditeDaTabellaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property calcoloPerditeDaTabellaSpecified() As Boolean
            Get
                Return Me.calcoloPerditeDaTabellaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.calcoloPerditeDaTabellaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property f_c_v_h() As Double
            Get
                Return Me.f_c_v_hField
            End Get
            Set(value As Double)
                ' Example: f_c_v_h = 0.9 with f_c_v_hSpecified = True writes f_c_v_h="0.9". With
                ' the flag False, nothing is written.
                Me.f_c_v_hField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property f_c_v_hSpecified() As Boolean
            Get
                Return Me.f_c_v_hFieldSpecified
            End Get
            Set(value As Boolean)
                Me.f_c_v_hFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property w_ha_da_punto() As Double
            Get
                Return Me.w_ha_da_puntoField
            End Get
            Set(value As Double)
                Me.w_ha_da_puntoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property w_ha_da_puntoSpecified() As Boolean
            Get
                Return Me.w_ha_da_puntoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.w_ha_da_puntoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eta_dh() As Double
            Get
                Return Me.eta_dhField
            End Get
            Set(value As Double)
                Me.eta_dhField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eta_dhSpecified() As Boolean
            Get
                Return Me.eta_dhFieldSpecified
            End Get
            Set(value As Boolean)
                ' Set True by the serializer only when eta_dh appeared in the input element.
                Me.eta_dhFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eta_dh_c() As Double
            Get
                Return Me.eta_dh_cField
            End Get
            Set(value As Double)
                Me.eta_dh_cField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eta_dh_cSpecified() As Boolean
            Get
                Return Me.eta_dh_cFieldSpecified
            End Get
            Set(value As Boolean)
                Me.eta_dh_cFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property somma_v_h_s_des() As Double
            Get
                Return Me.somma_v_h_s_desField
            End Get
            Set(value As Double)
                Me.somma_v_h_s_desField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property somma_v_h_s_desSpecified() As Boolean
            Get
                Return Me.somma_v_h_s_desFieldSpecified
            End Get
            Set(value As Boolean)
                ' Last flag of the heating system record. It controls somma_v_h_s_des alone.
                Me.somma_v_h_s_desFieldSpecified = value
            End Set
        End Property

    End Class


    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(), System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>
    Partial Public Class risultatiSistemaVentType
        Inherits risultatiComuniType

        ''' <summary>
        ''' Same flattened tuboPrimario mapping as the heating system record, but a separate field.
        ''' The two system types share no state.
        ''' </summary>
        Private tuboPrimarioField() As risultatiTuboPrimarioType

        ''' <summary>
        ''' Monthly records of risultatiSistemaVentType, written as sibling risultatiMensili
        ''' elements.
        ''' </summary>
        Private risultatiMensiliField() As risultatiSistemaVentMensiliType

        ''' <summary>
        ''' Always-written integer id, which appears as id="0" if never assigned.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Same attribute name as in risultatiSistemaRiscType. Each class keeps its own value and
        ''' flag.
        ''' </summary>
        Private w_ha_da_puntoField As Double

        Private w_ha_da_puntoFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("tuboPrimario")>
        Public Property tuboPrimario() As risultatiTuboPrimarioType()
            Get
                Return Me.tuboPrimarioField
            End Get
            Set(value As risultatiTuboPrimarioType())
                Me.tuboPrimarioField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
        Public Property risultatiMensili() As risultatiSistemaVentMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set(value As risultatiSistemaVentMensiliType())
                Me.risultatiMensiliField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(value As Integer)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property w_ha_da_punto() As Double
            Get
                ' Returns w_ha_da_punto even when it was not in the input. Check
                ' w_ha_da_puntoSpecified to tell a missing value from 0.
                Return Me.w_ha_da_puntoField
            End Get
            Set(value As Double)
                ' Stores the value only. w_ha_da_puntoSpecified must also be True for it to be
                ' written.
                Me.w_ha_da_puntoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property w_ha_da_puntoSpecified() As Boolean
            Get
                ' True after reading an element that carried w_ha_da_punto, and False otherwise.
                Return Me.w_ha_da_puntoFieldSpecified
            End Get
            Set(value As Boolean)
                ' The only optional attribute declared by the ventilation system record. Clearing
                ' it drops w_ha_da_punto from the output.
                Me.w_ha_da_puntoFieldSpecified = value
            End Set
        End Property

    End Class

End Namespace
