' Holds the data classes that XmlSerializer maps to and from the results part of a calculation XML
' document, one class per complex type in the namespace set by each XmlType attribute. Numeric
' results are carried as XML attributes, while the per-month entries and pipe results are carried
' as repeated child elements. Each optional attribute pairs a value property with a Boolean
' ...Specified property. The serializer reads that flag to decide whether to write the attribute,
' and sets it when it reads one. Base types list their subclasses in XmlInclude, so arrays typed
' as a base can write and read back derived instances.
Imports System.Xml.Serialization

Namespace CENED_2_0

''' <summary>
''' Adds eight optional Double attributes to the common monthly result, so each instance also
''' carries the inherited mese attribute and any data of risultatiComuniType; every added value is
''' written only when its own flag is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaMensiliType
    Inherits risultatiSistemaComuniMensiliType
    
    ''' <summary>
    ''' Backing value for qw_s_ls_3. It holds 0.0 until set, and that default stays out of the XML
    ''' while the paired flag is False.
    ''' </summary>
    Private qw_s_ls_3Field As Double
    
    ''' <summary>
    ''' Paired flag for qw_s_ls_3Field. It starts False, so a new instance writes none of this
    ''' class's own attributes until callers set the flags.
    ''' </summary>
    Private qw_s_ls_3FieldSpecified As Boolean
    
    Private sfx_wField As Double
    
    Private sfx_wFieldSpecified As Boolean
    
    Private qw_sol_inField As Double
    
    Private qw_sol_inFieldSpecified As Boolean
    
    Private ww_stg_inField As Double
    
    Private ww_stg_inFieldSpecified As Boolean
    
    Private wh_d1_tabField As Double
    
    Private wh_d1_tabFieldSpecified As Boolean
    
    Private qh_d_tab_lsField As Double
    
    Private qh_d_tab_lsFieldSpecified As Boolean
    
    Private qc_d_tab_lsField As Double
    
    Private qc_d_tab_lsFieldSpecified As Boolean
    
    Private qh_d1_tab_inField As Double
    
    Private qh_d1_tab_inFieldSpecified As Boolean
    
    ''' <summary>
    ''' An XmlAttribute with no name uses the property name as the attribute name, so renaming this
    ''' property renames the attribute and stops existing documents from filling it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qw_s_ls_3() As Double
        Get
            Return Me.qw_s_ls_3Field
        End Get
        Set
            Me.qw_s_ls_3Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML, but XmlSerializer matches the name pattern value +
    ''' "Specified". Example: setting qw_s_ls_3 = 12.5 while this stays False writes no attribute,
    ''' and reading that output gives 0.0 with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qw_s_ls_3Specified() As Boolean
        Get
            Return Me.qw_s_ls_3FieldSpecified
        End Get
        Set
            Me.qw_s_ls_3FieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named sfx_w, written only when sfx_wSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sfx_w() As Double
        Get
            Return Me.sfx_wField
        End Get
        Set
            Me.sfx_wField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for sfx_w. On reading, the serializer sets it True only when the attribute is present,
    ''' so False means absent rather than zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sfx_wSpecified() As Boolean
        Get
            Return Me.sfx_wFieldSpecified
        End Get
        Set
            Me.sfx_wFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named qw_sol_in, written only when qw_sol_inSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qw_sol_in() As Double
        Get
            Return Me.qw_sol_inField
        End Get
        Set
            Me.qw_sol_inField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for qw_sol_in. Callers that compute the value must also set this, or the result is
    ''' silently dropped on output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qw_sol_inSpecified() As Boolean
        Get
            Return Me.qw_sol_inFieldSpecified
        End Get
        Set
            Me.qw_sol_inFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named ww_stg_in, gated by ww_stg_inSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ww_stg_in() As Double
        Get
            Return Me.ww_stg_inField
        End Get
        Set
            Me.ww_stg_inField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for ww_stg_in. Like every flag here it is independent of the value, so a True flag with
    ''' an unset value writes 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ww_stg_inSpecified() As Boolean
        Get
            Return Me.ww_stg_inFieldSpecified
        End Get
        Set
            Me.ww_stg_inFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named wh_d1_tab, gated by wh_d1_tabSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wh_d1_tab() As Double
        Get
            Return Me.wh_d1_tabField
        End Get
        Set
            Me.wh_d1_tabField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for wh_d1_tab. It is set by the serializer on read and must be set by callers on write.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wh_d1_tabSpecified() As Boolean
        Get
            Return Me.wh_d1_tabFieldSpecified
        End Get
        Set
            Me.wh_d1_tabFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named qh_d_tab_ls, gated by qh_d_tab_lsSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qh_d_tab_ls() As Double
        Get
            Return Me.qh_d_tab_lsField
        End Get
        Set
            Me.qh_d_tab_lsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for qh_d_tab_ls. It decides whether the attribute appears at all, whatever its value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qh_d_tab_lsSpecified() As Boolean
        Get
            Return Me.qh_d_tab_lsFieldSpecified
        End Get
        Set
            Me.qh_d_tab_lsFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named qc_d_tab_ls, gated by qc_d_tab_lsSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qc_d_tab_ls() As Double
        Get
            Return Me.qc_d_tab_lsField
        End Get
        Set
            Me.qc_d_tab_lsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for qc_d_tab_ls. It is False by default, so the attribute is omitted unless set.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qc_d_tab_lsSpecified() As Boolean
        Get
            Return Me.qc_d_tab_lsFieldSpecified
        End Get
        Set
            Me.qc_d_tab_lsFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named qh_d1_tab_in, the last of this class's gated values.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property qh_d1_tab_in() As Double
        Get
            Return Me.qh_d1_tab_inField
        End Get
        Set
            Me.qh_d1_tab_inField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for qh_d1_tab_in. Setting it False after a value was assigned removes the attribute
    ''' from the next output without clearing the value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property qh_d1_tab_inSpecified() As Boolean
        Get
            Return Me.qh_d1_tab_inFieldSpecified
        End Get
        Set
            Me.qh_d1_tab_inFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Extends risultatiSistemaVentComuniMensiliType with two optional Double attributes, et_i and
''' wt_i, each gated by its own Specified flag.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaTraspMensiliType
    Inherits risultatiSistemaVentComuniMensiliType
    
    ''' <summary>
    ''' Backing value for et_i, written only while et_iFieldSpecified is True.
    ''' </summary>
    Private et_iField As Double
    
    Private et_iFieldSpecified As Boolean
    
    Private wt_iField As Double
    
    Private wt_iFieldSpecified As Boolean
    
    ''' <summary>
    ''' The attribute name comes from the property name, et_i.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_i() As Double
        Get
            Return Me.et_iField
        End Get
        Set
            Me.et_iField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for et_i. It is kept out of the XML by XmlIgnore and read by XmlSerializer to decide
    ''' whether to write et_i.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_iSpecified() As Boolean
        Get
            Return Me.et_iFieldSpecified
        End Get
        Set
            Me.et_iFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named wt_i, the second value this subclass adds.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wt_i() As Double
        Get
            Return Me.wt_iField
        End Get
        Set
            Me.wt_iField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for wt_i. It works like et_iSpecified: it is set on read when the attribute is present
    ''' and is required on write.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wt_iSpecified() As Boolean
        Get
            Return Me.wt_iFieldSpecified
        End Get
        Set
            Me.wt_iFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A per-system result that holds its own list of monthly entries plus an id and two optional
''' Double attributes. It also inherits whatever risultatiComuniType carries.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaRafType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Stays Nothing until assigned. A Nothing array writes no child elements, and a read with no
    ''' matching children leaves it Nothing rather than empty.
    ''' </summary>
    Private risultatiMensiliField() As risultatiSistemaRafMensiliType
    
    ''' <summary>
    ''' Plain Integer with no Specified flag, so the id attribute is always written, as 0 if never
    ''' set.
    ''' </summary>
    Private idField As Integer
    
    Private phi_gnField As Double
    
    Private phi_gnFieldSpecified As Boolean
    
    Private f_c_v_cField As Double
    
    Private f_c_v_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' XmlElement on an array gives flat repeated risultatiMensili children with no wrapper
    ''' element. Three entries become three sibling elements in array order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSistemaRafMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Required attribute. Because there is no flag, an id of 0 is written and cannot be told apart
    ''' from an unset one.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named phi_gn, written only when phi_gnSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_gn() As Double
        Get
            Return Me.phi_gnField
        End Get
        Set
            Me.phi_gnField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for phi_gn. It is set by the serializer when the attribute is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_gnSpecified() As Boolean
        Get
            Return Me.phi_gnFieldSpecified
        End Get
        Set
            Me.phi_gnFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named f_c_v_c, gated by f_c_v_cSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_c_v_c() As Double
        Get
            Return Me.f_c_v_cField
        End Get
        Set
            Me.f_c_v_cField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for f_c_v_c. Leaving it False drops the value from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_c_v_cSpecified() As Boolean
        Get
            Return Me.f_c_v_cFieldSpecified
        End Get
        Set
            Me.f_c_v_cFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A per-system result with the same layout as risultatiSistemaRafType: monthly entries, a required
''' id, and optional values. One of those optional values is an Integer rather than a Double.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSistemaRiscType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Typed array of monthly entries, written as repeated risultatiMensili elements. It is Nothing
    ''' until assigned.
    ''' </summary>
    Private risultatiMensiliField() As risultatiSistemaRiscMensiliType
    
    Private idField As Integer
    
    ''' <summary>
    ''' Unlike id, this Integer is optional: it is written only while
    ''' calcoloPerditeDaTabellaFieldSpecified is True, so 0 and absent stay distinct.
    ''' </summary>
    Private calcoloPerditeDaTabellaField As Integer
    
    Private calcoloPerditeDaTabellaFieldSpecified As Boolean
    
    Private f_c_v_hField As Double
    
    Private f_c_v_hFieldSpecified As Boolean
    
    Private w_ha_da_puntoField As Double
    
    Private w_ha_da_puntoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Each array element becomes one risultatiMensili child, in index order.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSistemaRiscMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written because it has no Specified partner.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Integer attribute. The serializer reads its flag in the same way as for the Double
    ''' values.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property calcoloPerditeDaTabella() As Integer
        Get
            Return Me.calcoloPerditeDaTabellaField
        End Get
        Set
            Me.calcoloPerditeDaTabellaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for calcoloPerditeDaTabella. It is True after reading a document that carries the
    ''' attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property calcoloPerditeDaTabellaSpecified() As Boolean
        Get
            Return Me.calcoloPerditeDaTabellaFieldSpecified
        End Get
        Set
            Me.calcoloPerditeDaTabellaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named f_c_v_h, gated by f_c_v_hSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_c_v_h() As Double
        Get
            Return Me.f_c_v_hField
        End Get
        Set
            Me.f_c_v_hField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for f_c_v_h.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_c_v_hSpecified() As Boolean
        Get
            Return Me.f_c_v_hFieldSpecified
        End Get
        Set
            Me.f_c_v_hFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named w_ha_da_punto, gated by w_ha_da_puntoSpecified.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ha_da_punto() As Double
        Get
            Return Me.w_ha_da_puntoField
        End Get
        Set
            Me.w_ha_da_puntoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for w_ha_da_punto. Both it and the value must be set for the attribute to appear.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ha_da_puntoSpecified() As Boolean
        Get
            Return Me.w_ha_da_puntoFieldSpecified
        End Get
        Set
            Me.w_ha_da_puntoFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Has no base class, so it carries only the members declared here: a required mese and two
''' optional Double attributes.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiZonaNonClimatizzataMensiliType
    
    ''' <summary>
    ''' Always-written Integer. Nothing here checks its range, so any Integer value is written as
    ''' given.
    ''' </summary>
    Private meseField As Integer
    
    ''' <summary>
    ''' Backing value for theta_u_h, written only when its flag is True.
    ''' </summary>
    Private theta_u_hField As Double
    
    Private theta_u_hFieldSpecified As Boolean
    
    Private theta_u_cField As Double
    
    Private theta_u_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' Required attribute named mese, with no Specified partner.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named theta_u_h.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_u_h() As Double
        Get
            Return Me.theta_u_hField
        End Get
        Set
            Me.theta_u_hField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for theta_u_h. It is set on read when the attribute is present.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_u_hSpecified() As Boolean
        Get
            Return Me.theta_u_hFieldSpecified
        End Get
        Set
            Me.theta_u_hFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named theta_u_c.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_u_c() As Double
        Get
            Return Me.theta_u_cField
        End Get
        Set
            Me.theta_u_cField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for theta_u_c. It is independent of theta_u_hSpecified, so either value can be present
    ''' alone.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_u_cSpecified() As Boolean
        Get
            Return Me.theta_u_cFieldSpecified
        End Get
        Set
            Me.theta_u_cFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Shares its layout with risultatiZonaNonClimatizzataMensiliType but uses the theta_s_ names. It
''' also stands alone, with no base class.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiSerraSolareMensiliType
    
    ''' <summary>
    ''' Required mese value, always written.
    ''' </summary>
    Private meseField As Integer
    
    Private theta_s_hField As Double
    
    Private theta_s_hFieldSpecified As Boolean
    
    Private theta_s_cField As Double
    
    Private theta_s_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' Attribute named mese, with no Specified partner.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named theta_s_h.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_s_h() As Double
        Get
            Return Me.theta_s_hField
        End Get
        Set
            Me.theta_s_hField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for theta_s_h.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_s_hSpecified() As Boolean
        Get
            Return Me.theta_s_hFieldSpecified
        End Get
        Set
            Me.theta_s_hFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named theta_s_c.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_s_c() As Double
        Get
            Return Me.theta_s_cField
        End Get
        Set
            Me.theta_s_cField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for theta_s_c. It is read and set by the serializer in the same way as its sibling.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_s_cSpecified() As Boolean
        Get
            Return Me.theta_s_cFieldSpecified
        End Get
        Set
            Me.theta_s_cFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The base for the monthly result types listed in its XmlInclude attributes. Declaring them here
''' lets XmlSerializer accept those subclasses wherever this type is expected, writing xsi:type on
''' output and rebuilding the subclass on input.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSubalternoMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRafMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaRiscMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiZonaSistemaAcsMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTerminaleMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiReteTerziariaMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTipoTerminaleMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiRaggruppamentoMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGlobaliMensiliType))>  _
Public Class risultatiComuniMensiliType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' The only member this level adds to risultatiComuniType. It is inherited by every subclass,
    ''' so each monthly entry carries mese.
    ''' </summary>
    Private meseField As Integer
    
    ''' <summary>
    ''' Plain Integer attribute, always written, as 0 if unset.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds four optional Double attributes to the common monthly result, each written only when its
''' own flag is True.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiTipoTerminaleMensiliType
    Inherits risultatiComuniMensiliType
    
    ''' <summary>
    ''' Backing value for q_ha_da2_ls. It is 0.0 until set and is omitted while its flag is False.
    ''' </summary>
    Private q_ha_da2_lsField As Double
    
    Private q_ha_da2_lsFieldSpecified As Boolean
    
    Private w_ha_da2Field As Double
    
    Private w_ha_da2FieldSpecified As Boolean
    
    Private q_ha_da2_inField As Double
    
    Private q_ha_da2_inFieldSpecified As Boolean
    
    Private theta_in_iField As Double
    
    Private theta_in_iFieldSpecified As Boolean
    
    ''' <summary>
    ''' Optional Double attribute named q_ha_da2_ls.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_ha_da2_ls() As Double
        Get
            Return Me.q_ha_da2_lsField
        End Get
        Set
            Me.q_ha_da2_lsField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for q_ha_da2_ls. It is kept out of the XML by XmlIgnore and used by the serializer on
    ''' both read and write.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_ha_da2_lsSpecified() As Boolean
        Get
            Return Me.q_ha_da2_lsFieldSpecified
        End Get
        Set
            Me.q_ha_da2_lsFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named w_ha_da2.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ha_da2() As Double
        Get
            Return Me.w_ha_da2Field
        End Get
        Set
            Me.w_ha_da2Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for w_ha_da2.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ha_da2Specified() As Boolean
        Get
            Return Me.w_ha_da2FieldSpecified
        End Get
        Set
            Me.w_ha_da2FieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named q_ha_da2_in.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_ha_da2_in() As Double
        Get
            Return Me.q_ha_da2_inField
        End Get
        Set
            Me.q_ha_da2_inField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for q_ha_da2_in.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_ha_da2_inSpecified() As Boolean
        Get
            Return Me.q_ha_da2_inFieldSpecified
        End Get
        Set
            Me.q_ha_da2_inFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Optional Double attribute named theta_in_i.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_in_i() As Double
        Get
            Return Me.theta_in_iField
        End Get
        Set
            Me.theta_in_iField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Flag for theta_in_i. Leaving it False omits the value, and reading the output back gives
    ''' 0.0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_in_iSpecified() As Boolean
        Get
            Return Me.theta_in_iFieldSpecified
        End Get
        Set
            Me.theta_in_iFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' A per-zone result that holds pipe results, monthly entries typed as the common base, and a
''' required id.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiZonaSistemaVentType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Written as repeated tubi elements with no wrapper. It is Nothing until assigned, and then no
    ''' elements appear.
    ''' </summary>
    Private tubiField() As risultatiTuboType
    
    ''' <summary>
    ''' Typed as the base, so entries may be any subclass the serializer knows from XmlInclude; each
    ''' subclass entry is written with xsi:type and read back as that subclass.
    ''' </summary>
    Private risultatiMensiliField() As risultatiComuniMensiliType
    
    Private idField As Integer
    
    ''' <summary>
    ''' The element name is fixed to tubi, so renaming the property leaves the XML unchanged.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("tubi")>  _
    Public Property tubi() As risultatiTuboType()
        Get
            Return Me.tubiField
        End Get
        Set
            Me.tubiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' An element written without xsi:type is read back as a plain risultatiComuniMensiliType.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiComuniMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Always written, with no Specified partner.
    ''' </summary>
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
