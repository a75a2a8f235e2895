' Extends the Raf monthly record with sixteen more optional Double attributes, each paired with a
' Specified flag in the same way as the inherited ones. Through
' risultatiSistemaRafComuniMensiliType and risultatiSistemaComuniType, one element of this type
' carries the month, the shared system attributes and these values together. Both of those base
' types list this type in their XmlInclude entries, so XmlSerializer can write and read it through
' either base type, marking the element with its actual type.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiSistemaRafMensiliType
    Inherits risultatiSistemaRafComuniMensiliType
    
    ''' <summary>
    ''' Starts at 0. Until both this value and sf_x_hSpecified are set, the element has no sf_x_h
    ''' attribute.
    ''' </summary>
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
    
    Private wc_d1_outField As Double
    
    Private wc_d1_outFieldSpecified As Boolean
    
    Private delta_tc_d1Field As Double
    
    Private delta_tc_d1FieldSpecified As Boolean
    
    Private phi_d1_tab_outField As Double
    
    Private phi_d1_tab_outFieldSpecified As Boolean
    
    Private wca_da1Field As Double
    
    Private wca_da1FieldSpecified As Boolean
    
    Private somma_vcv_imField As Double
    
    Private somma_vcv_imFieldSpecified As Boolean
    
    Private fcc_d1_tab_outField As Double
    
    Private fcc_d1_tab_outFieldSpecified As Boolean
    
    Private fcc_d1_an_outField As Double
    
    Private fcc_d1_an_outFieldSpecified As Boolean
    
    Private wc_d1_tabField As Double
    
    Private wc_d1_tabFieldSpecified As Boolean
    
    Private qc_d1_tab_inField As Double
    
    Private qc_d1_tab_inFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sf_x_h() As Double
        Get
            ' Returns the stored number without validation. Callers see 0 both for an unset value
            ' and for a real zero, and only sf_x_hSpecified tells the two apart.
            Return Me.sf_x_hField
        End Get
        Set
            ' Assigning sf_x_h = 0.8 alone does not emit it. sf_x_hSpecified must also be True,
            ' and the two assignments may come in either order before serialization.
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
            ' XmlSerializer sets this flag while reading whenever sf_x_h is present, so a
            ' read-then-write round trip keeps the exact set of attributes the input had.
            Me.sf_x_hFieldSpecified = value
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
            ' A value held here but left unflagged is lost on output: qh_sol_in = 250 with
            ' qh_sol_inSpecified False serializes to no attribute and reads back as 0.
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
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_d_tab_ls() As Double
        Get
            ' qc_d_tab_ls, qc_d1_tab_in and the other tab-named values are unrelated as far as
            ' this class goes. Each is stored and flagged on its own.
            Return Me.qc_d_tab_lsField
        End Get
        Set
            Me.qc_d_tab_lsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_d_tab_lsSpecified() As Boolean
        Get
            Return Me.qc_d_tab_lsFieldSpecified
        End Get
        Set
            Me.qc_d_tab_lsFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_d1_out() As Double
        Get
            Return Me.qc_d1_outField
        End Get
        Set
            Me.qc_d1_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_d1_outSpecified() As Boolean
        Get
            Return Me.qc_d1_outFieldSpecified
        End Get
        Set
            Me.qc_d1_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_d1() As Double
        Get
            Return Me.wc_d1Field
        End Get
        Set
            Me.wc_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_d1Specified() As Boolean
        Get
            Return Me.wc_d1FieldSpecified
        End Get
        Set
            Me.wc_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_d1_out() As Double
        Get
            ' XmlConvert writes the value in invariant culture. For example, 1234.5 becomes
            ' "1234.5" even under an Italian locale, and very large or very small values may
            ' appear in exponent notation.
            Return Me.wc_d1_outField
        End Get
        Set
            Me.wc_d1_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_d1_outSpecified() As Boolean
        Get
            Return Me.wc_d1_outFieldSpecified
        End Get
        Set
            Me.wc_d1_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_tc_d1() As Double
        Get
            Return Me.delta_tc_d1Field
        End Get
        Set
            Me.delta_tc_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_tc_d1Specified() As Boolean
        Get
            Return Me.delta_tc_d1FieldSpecified
        End Get
        Set
            Me.delta_tc_d1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_d1_tab_out() As Double
        Get
            ' NaN or infinity is stored without complaint and written in the XmlConvert forms NaN
            ' and INF, which read back to the same values.
            Return Me.phi_d1_tab_outField
        End Get
        Set
            Me.phi_d1_tab_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_d1_tab_outSpecified() As Boolean
        Get
            Return Me.phi_d1_tab_outFieldSpecified
        End Get
        Set
            Me.phi_d1_tab_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wca_da1() As Double
        Get
            ' wca_da1 sits on the same element as the inherited w_ca_da1. Setting either flag
            ' leaves the other unchanged.
            Return Me.wca_da1Field
        End Get
        Set
            Me.wca_da1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wca_da1Specified() As Boolean
        Get
            Return Me.wca_da1FieldSpecified
        End Get
        Set
            Me.wca_da1FieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property somma_vcv_im() As Double
        Get
            ' Like every value here, this is only stored. No property in this class derives one
            ' value from another or updates a total when a value changes.
            Return Me.somma_vcv_imField
        End Get
        Set
            Me.somma_vcv_imField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property somma_vcv_imSpecified() As Boolean
        Get
            Return Me.somma_vcv_imFieldSpecified
        End Get
        Set
            Me.somma_vcv_imFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fcc_d1_tab_out() As Double
        Get
            Return Me.fcc_d1_tab_outField
        End Get
        Set
            Me.fcc_d1_tab_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fcc_d1_tab_outSpecified() As Boolean
        Get
            Return Me.fcc_d1_tab_outFieldSpecified
        End Get
        Set
            Me.fcc_d1_tab_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fcc_d1_an_out() As Double
        Get
            ' fcc_d1_tab_out and fcc_d1_an_out have separate flags, so a record may emit one, both
            ' or neither, and a reader must check each flag on its own.
            Return Me.fcc_d1_an_outField
        End Get
        Set
            Me.fcc_d1_an_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fcc_d1_an_outSpecified() As Boolean
        Get
            Return Me.fcc_d1_an_outFieldSpecified
        End Get
        Set
            Me.fcc_d1_an_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wc_d1_tab() As Double
        Get
            Return Me.wc_d1_tabField
        End Get
        Set
            Me.wc_d1_tabField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wc_d1_tabSpecified() As Boolean
        Get
            Return Me.wc_d1_tabFieldSpecified
        End Get
        Set
            Me.wc_d1_tabFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_d1_tab_in() As Double
        Get
            ' XmlAttribute has no name argument, so the attribute name equals the property name,
            ' and renaming the property changes the XML that is written and expected.
            Return Me.qc_d1_tab_inField
        End Get
        Set
            Me.qc_d1_tab_inField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_d1_tab_inSpecified() As Boolean
        Get
            Return Me.qc_d1_tab_inFieldSpecified
        End Get
        Set
            ' Leaving this False keeps qc_d1_tab_in off the element even when it holds a non-zero
            ' value. For example, 42 set but not flagged is dropped on write.
            Me.qc_d1_tab_inFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
