' Holds calculation results as plain objects that XmlSerializer turns into report XML in one
' shared namespace, and rebuilds from that XML. Each class is a set of private fields behind
' pass-through properties with no logic, so whatever a caller assigns is written out unchanged and
' nothing is validated or computed. Scalar results become XML attributes. Arrays of nested result
' types become repeated or wrapped child elements, so the objects form a tree rooted at whatever
' the caller serializes. Most optional values are paired with a Specified flag, and the caller
' must set that flag to True before the value appears in the output.
Option Strict Off
Option Explicit On

Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace CENED_2_0_Report
  
  ''' <summary>
  ''' Maps to a complex type in the report namespace. Because it inherits risultatiComuniType,
  ''' XmlSerializer handles the base members first and then the ones declared here.
  ''' DebuggerStepThrough makes the debugger skip these accessors, so stepping never lands inside
  ''' them unless a breakpoint is set there.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiSistemaRafType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Each entry becomes its own tuboPrimario element directly under this object's element, with
    ''' no wrapper element. A Nothing or empty array writes no such elements, and the array order is
    ''' the element order in the XML.
    ''' </summary>
    Private tuboPrimarioField() As risultatiTuboPrimarioType
    
    ''' <summary>
    ''' Uses the same flat layout as tuboPrimario, with repeated risultatiMensili elements. Reading
    ''' the XML back rebuilds the array in document order.
    ''' </summary>
    Private risultatiMensiliField() As risultatiSistemaRafMensiliType
    
    ''' <summary>
    ''' id has no Specified flag, so it is always written as an attribute, as 0 when never assigned.
    ''' Reading XML that lacks it also leaves 0, so an explicit 0 cannot be told apart from an
    ''' absent id.
    ''' </summary>
    Private idField As Integer
    
    ''' <summary>
    ''' phi_gn and phi_gnFieldSpecified work as a pair. The value is written only while the flag is
    ''' True, and when reading, the serializer sets the flag to True if the attribute is present.
    ''' Assigning phi_gn alone leaves the flag False, so the number silently disappears from the
    ''' output.
    ''' </summary>
    Private phi_gnField As Double
    
    Private phi_gnFieldSpecified As Boolean
    
    ''' <summary>
    ''' Follows the same value-plus-flag rule as phi_gn. With the flag False the attribute is
    ''' omitted even if the value is non-zero. On input, a missing attribute leaves the value at 0.0
    ''' and the flag False.
    ''' </summary>
    Private f_c_v_cField As Double
    
    Private f_c_v_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' w_ca_da_punto has its own flag, independent of the other attributes. Filling several values
    ''' means setting each matching flag.
    ''' </summary>
    Private w_ca_da_puntoField As Double
    
    Private w_ca_da_puntoFieldSpecified As Boolean
    
    ''' <summary>
    ''' eta_dc and eta_dc_c are separate attributes with separate flags. Setting one flag never
    ''' makes the other value appear.
    ''' </summary>
    Private eta_dcField As Double
    
    Private eta_dcFieldSpecified As Boolean
    
    Private eta_dc_cField As Double
    
    Private eta_dc_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' Like every Double here, this value is written with the culture-invariant number format
    ''' XmlSerializer uses. A value of 1234.5 therefore appears as 1234.5 whatever the machine's
    ''' locale is.
    ''' </summary>
    Private somma_v_c_s_desField As Double
    
    Private somma_v_c_s_desFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("tuboPrimario")>  _
    Public Property tuboPrimario() As risultatiTuboPrimarioType()
      Get
        Return Me.tuboPrimarioField
      End Get
      Set
        Me.tuboPrimarioField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSistemaRafMensiliType()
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
    Public Property phi_gn() As Double
      Get
        Return Me.phi_gnField
      End Get
      Set
        Me.phi_gnField = value
      End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. It exists only to decide whether phi_gn is
    ''' written and to report whether phi_gn was read.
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
    ''' Set this to True whenever f_c_v_c holds a result that must reach the report. Otherwise the
    ''' value stays in memory only.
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
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ca_da_punto() As Double
      Get
        Return Me.w_ca_da_puntoField
      End Get
      Set
        Me.w_ca_da_puntoField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_ca_da_puntoSpecified() As Boolean
      Get
        Return Me.w_ca_da_puntoFieldSpecified
      End Get
      Set
        Me.w_ca_da_puntoFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_dc() As Double
      Get
        Return Me.eta_dcField
      End Get
      Set
        Me.eta_dcField = value
      End Set
    End Property
    
    ''' <summary>
    ''' Reading a document without an eta_dc attribute leaves this False. Callers can test it to
    ''' tell a missing value from a real 0.0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_dcSpecified() As Boolean
      Get
        Return Me.eta_dcFieldSpecified
      End Get
      Set
        Me.eta_dcFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property eta_dc_c() As Double
      Get
        Return Me.eta_dc_cField
      End Get
      Set
        Me.eta_dc_cField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property eta_dc_cSpecified() As Boolean
      Get
        Return Me.eta_dc_cFieldSpecified
      End Get
      Set
        Me.eta_dc_cFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property somma_v_c_s_des() As Double
      Get
        Return Me.somma_v_c_s_desField
      End Get
      Set
        Me.somma_v_c_s_desField = value
      End Set
    End Property
    
    ''' <summary>
    ''' This is the last flag of the class. Clearing it drops somma_v_c_s_des from the output
    ''' without changing the stored number.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property somma_v_c_s_desSpecified() As Boolean
      Get
        Return Me.somma_v_c_s_desFieldSpecified
      End Get
      Set
        Me.somma_v_c_s_desFieldSpecified = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' Has no base type and no attributes of its own, so all of its content is child elements,
  ''' written in declaration order. A single-object member becomes one element named after the
  ''' property. An array member becomes a wrapper element named after the property, holding one item
  ''' element per entry.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiImpiantoType
    
    ''' <summary>
    ''' Written as a sistemiImpiantistici element that carries the nested object's own attributes
    ''' and children. Nothing produces no element, and reading XML without it leaves Nothing.
    ''' </summary>
    Private sistemiImpiantisticiField As risultatiSistemiImpiantisticiType
    
    ''' <summary>
    ''' Wrapped array: three entries produce one accumuli element containing three accumulo
    ''' elements. IsNullable false means an entry is not written as an xsi:nil item.
    ''' </summary>
    Private accumuliField() As risultatiAccumuloType
    
    ''' <summary>
    ''' A single nested object, unlike the arrays around it. At most one centraliElettriche element
    ''' is written.
    ''' </summary>
    Private centraliElettricheField As risultatiCentraliElettricheType
    
    ''' <summary>
    ''' Wrapped as centraliTermiche with centraleTermica items. A Nothing array omits the wrapper.
    ''' An empty array writes an empty wrapper element, which reading turns back into an empty array
    ''' rather than Nothing.
    ''' </summary>
    Private centraliTermicheField() As risultatiCentraleTermicaType
    
    ''' <summary>
    ''' Wrapped as centraliFrigorifere with centraleFrigorifera items. The same Nothing-versus-empty
    ''' rule as centraliTermiche applies.
    ''' </summary>
    Private centraliFrigorifereField() As risultatiCentraleFrigoriferaType
    
    ''' <summary>
    ''' The item element name is risultatiMacchinaUta rather than a singular form of the property
    ''' name as with the other arrays. XML must use that name inside a macchineUta wrapper for
    ''' entries to be read back.
    ''' </summary>
    Private macchineUtaField() As risultatiMacchinaUtaType
    
    Public Property sistemiImpiantistici() As risultatiSistemiImpiantisticiType
      Get
        Return Me.sistemiImpiantisticiField
      End Get
      Set
        Me.sistemiImpiantisticiField = value
      End Set
    End Property
    
    ''' <summary>
    ''' The item name given here is what the XML uses. Renaming the property changes only the
    ''' wrapper element name, not the item name.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("accumulo", IsNullable:=false)>  _
    Public Property accumuli() As risultatiAccumuloType()
      Get
        Return Me.accumuliField
      End Get
      Set
        Me.accumuliField = value
      End Set
    End Property
    
    Public Property centraliElettriche() As risultatiCentraliElettricheType
      Get
        Return Me.centraliElettricheField
      End Get
      Set
        Me.centraliElettricheField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("centraleTermica", IsNullable:=false)>  _
    Public Property centraliTermiche() As risultatiCentraleTermicaType()
      Get
        Return Me.centraliTermicheField
      End Get
      Set
        Me.centraliTermicheField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("centraleFrigorifera", IsNullable:=false)>  _
    Public Property centraliFrigorifere() As risultatiCentraleFrigoriferaType()
      Get
        Return Me.centraliFrigorifereField
      End Get
      Set
        Me.centraliFrigorifereField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlArrayItemAttribute("risultatiMacchinaUta", IsNullable:=false)>  _
    Public Property macchineUta() As risultatiMacchinaUtaType()
      Get
        Return Me.macchineUtaField
      End Get
      Set
        Me.macchineUtaField = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' The smallest per-entry shape: an always-present integer and one optional Double, both
  ''' attributes of a single element. It holds no reference to its owner, so its position in a
  ''' risultatiZonaSistemaTraspType array is the only link.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiZonaTraspMensiliType
    
    ''' <summary>
    ''' mese has no Specified flag and is always written. Nothing here checks its range, or that
    ''' entries in one array carry distinct values.
    ''' </summary>
    Private meseField As Integer
    
    ''' <summary>
    ''' With wt_i_ztFieldSpecified False, an entry serializes as an element carrying only the mese
    ''' attribute.
    ''' </summary>
    Private wt_i_ztField As Double
    
    Private wt_i_ztFieldSpecified As Boolean
    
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
    Public Property wt_i_zt() As Double
      Get
        Return Me.wt_i_ztField
      End Get
      Set
        Me.wt_i_ztField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wt_i_ztSpecified() As Boolean
      Get
        Return Me.wt_i_ztFieldSpecified
      End Get
      Set
        Me.wt_i_ztFieldSpecified = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' Carries mese plus seventeen optional Double attributes, each with its own flag. Adding a value
  ''' means adding a field, a flag field and both properties. Leaving out the flag property would
  ''' make that attribute always written, 0 included.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiAmbientiConfinantiMensiliType
    
    Private meseField As Integer
    
    ''' <summary>
    ''' This name also appears on risultatiDispersioniMensiliType. The two classes share no base, so
    ''' code that fills both must assign each one separately.
    ''' </summary>
    Private f_sh_gl_calcField As Double
    
    Private f_sh_gl_calcFieldSpecified As Boolean
    
    ''' <summary>
    ''' The h_zac_, h_znc_ and h_ss_ groups share a naming pattern but not storage. A caller filling
    ''' one group of four values must set four flags.
    ''' </summary>
    Private h_zac_opField As Double
    
    Private h_zac_opFieldSpecified As Boolean
    
    Private h_zac_trField As Double
    
    Private h_zac_trFieldSpecified As Boolean
    
    ''' <summary>
    ''' h_t_zac_h and h_t_zac_c are stored separately. Nothing here derives them from h_zac_op or
    ''' h_zac_tr, so any relation between these values is for the caller to keep.
    ''' </summary>
    Private h_t_zac_hField As Double
    
    Private h_t_zac_hFieldSpecified As Boolean
    
    Private h_t_zac_cField As Double
    
    Private h_t_zac_cFieldSpecified As Boolean
    
    Private h_znc_opField As Double
    
    Private h_znc_opFieldSpecified As Boolean
    
    Private h_znc_trField As Double
    
    Private h_znc_trFieldSpecified As Boolean
    
    ''' <summary>
    ''' Same pattern as the h_t_zac_ pair. Each direction is written only when its own flag is True.
    ''' </summary>
    Private h_t_znc_hField As Double
    
    Private h_t_znc_hFieldSpecified As Boolean
    
    Private h_t_znc_cField As Double
    
    Private h_t_znc_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' The h_ss_ group is the last of the three. Its four values and flags behave like the h_zac_
    ''' and h_znc_ ones.
    ''' </summary>
    Private h_ss_opField As Double
    
    Private h_ss_opFieldSpecified As Boolean
    
    Private h_ss_trField As Double
    
    Private h_ss_trFieldSpecified As Boolean
    
    Private h_t_ss_hField As Double
    
    Private h_t_ss_hFieldSpecified As Boolean
    
    Private h_t_ss_cField As Double
    
    Private h_t_ss_cFieldSpecified As Boolean
    
    ''' <summary>
    ''' q_si_s and q_si_s_wi are distinct attributes. Writing one never writes the other, even when
    ''' both are meant to be reported together.
    ''' </summary>
    Private q_si_sField As Double
    
    Private q_si_sFieldSpecified As Boolean
    
    Private q_se_sField As Double
    
    Private q_se_sFieldSpecified As Boolean
    
    Private q_si_s_wiField As Double
    
    Private q_si_s_wiFieldSpecified As Boolean
    
    ''' <summary>
    ''' q_se_s_pi is the final attribute of this element. Because XML attribute order carries no
    ''' meaning, its position here affects only the serialized text.
    ''' </summary>
    Private q_se_s_piField As Double
    
    Private q_se_s_piFieldSpecified As Boolean
    
    ''' <summary>
    ''' mese is always written here too. A default entry serializes as mese="0" with no other
    ''' attributes.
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
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_sh_gl_calc() As Double
      Get
        Return Me.f_sh_gl_calcField
      End Get
      Set
        Me.f_sh_gl_calcField = value
      End Set
    End Property
    
    ''' <summary>
    ''' Each flag below follows the same rule. True means the paired value is emitted and was found
    ''' when reading. False means it is skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_sh_gl_calcSpecified() As Boolean
      Get
        Return Me.f_sh_gl_calcFieldSpecified
      End Get
      Set
        Me.f_sh_gl_calcFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_zac_op() As Double
      Get
        Return Me.h_zac_opField
      End Get
      Set
        Me.h_zac_opField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_zac_opSpecified() As Boolean
      Get
        Return Me.h_zac_opFieldSpecified
      End Get
      Set
        Me.h_zac_opFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_zac_tr() As Double
      Get
        Return Me.h_zac_trField
      End Get
      Set
        Me.h_zac_trField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_zac_trSpecified() As Boolean
      Get
        Return Me.h_zac_trFieldSpecified
      End Get
      Set
        Me.h_zac_trFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_zac_h() As Double
      Get
        Return Me.h_t_zac_hField
      End Get
      Set
        Me.h_t_zac_hField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_zac_hSpecified() As Boolean
      Get
        Return Me.h_t_zac_hFieldSpecified
      End Get
      Set
        Me.h_t_zac_hFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_zac_c() As Double
      Get
        Return Me.h_t_zac_cField
      End Get
      Set
        Me.h_t_zac_cField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_zac_cSpecified() As Boolean
      Get
        Return Me.h_t_zac_cFieldSpecified
      End Get
      Set
        Me.h_t_zac_cFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_znc_op() As Double
      Get
        Return Me.h_znc_opField
      End Get
      Set
        Me.h_znc_opField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_znc_opSpecified() As Boolean
      Get
        Return Me.h_znc_opFieldSpecified
      End Get
      Set
        Me.h_znc_opFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_znc_tr() As Double
      Get
        Return Me.h_znc_trField
      End Get
      Set
        Me.h_znc_trField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_znc_trSpecified() As Boolean
      Get
        Return Me.h_znc_trFieldSpecified
      End Get
      Set
        Me.h_znc_trFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_znc_h() As Double
      Get
        Return Me.h_t_znc_hField
      End Get
      Set
        Me.h_t_znc_hField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_znc_hSpecified() As Boolean
      Get
        Return Me.h_t_znc_hFieldSpecified
      End Get
      Set
        Me.h_t_znc_hFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_znc_c() As Double
      Get
        Return Me.h_t_znc_cField
      End Get
      Set
        Me.h_t_znc_cField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_znc_cSpecified() As Boolean
      Get
        Return Me.h_t_znc_cFieldSpecified
      End Get
      Set
        Me.h_t_znc_cFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_ss_op() As Double
      Get
        Return Me.h_ss_opField
      End Get
      Set
        Me.h_ss_opField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_ss_opSpecified() As Boolean
      Get
        Return Me.h_ss_opFieldSpecified
      End Get
      Set
        Me.h_ss_opFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_ss_tr() As Double
      Get
        Return Me.h_ss_trField
      End Get
      Set
        Me.h_ss_trField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_ss_trSpecified() As Boolean
      Get
        Return Me.h_ss_trFieldSpecified
      End Get
      Set
        Me.h_ss_trFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_ss_h() As Double
      Get
        Return Me.h_t_ss_hField
      End Get
      Set
        Me.h_t_ss_hField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_ss_hSpecified() As Boolean
      Get
        Return Me.h_t_ss_hFieldSpecified
      End Get
      Set
        Me.h_t_ss_hFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_ss_c() As Double
      Get
        Return Me.h_t_ss_cField
      End Get
      Set
        Me.h_t_ss_cField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_ss_cSpecified() As Boolean
      Get
        Return Me.h_t_ss_cFieldSpecified
      End Get
      Set
        Me.h_t_ss_cFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_si_s() As Double
      Get
        Return Me.q_si_sField
      End Get
      Set
        Me.q_si_sField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_si_sSpecified() As Boolean
      Get
        Return Me.q_si_sFieldSpecified
      End Get
      Set
        Me.q_si_sFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_se_s() As Double
      Get
        Return Me.q_se_sField
      End Get
      Set
        Me.q_se_sField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_se_sSpecified() As Boolean
      Get
        Return Me.q_se_sFieldSpecified
      End Get
      Set
        Me.q_se_sFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_si_s_wi() As Double
      Get
        Return Me.q_si_s_wiField
      End Get
      Set
        Me.q_si_s_wiField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_si_s_wiSpecified() As Boolean
      Get
        Return Me.q_si_s_wiFieldSpecified
      End Get
      Set
        Me.q_si_s_wiFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property q_se_s_pi() As Double
      Get
        Return Me.q_se_s_piField
      End Get
      Set
        Me.q_se_s_piField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property q_se_s_piSpecified() As Boolean
      Get
        Return Me.q_se_s_piFieldSpecified
      End Get
      Set
        Me.q_se_s_piFieldSpecified = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' Holds only mese and one optional Double. An entry whose flag is False serializes as an element
  ''' carrying just the mese attribute.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiDispersioniMensiliType
    
    Private meseField As Integer
    
    Private f_sh_gl_calcField As Double
    
    Private f_sh_gl_calcFieldSpecified As Boolean
    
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
    ''' Stored independently of the identically named value on
    ''' risultatiAmbientiConfinantiMensiliType. Setting one never updates the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_sh_gl_calc() As Double
      Get
        Return Me.f_sh_gl_calcField
      End Get
      Set
        Me.f_sh_gl_calcField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_sh_gl_calcSpecified() As Boolean
      Get
        Return Me.f_sh_gl_calcFieldSpecified
      End Get
      Set
        Me.f_sh_gl_calcFieldSpecified = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' Links to a system only through the rifSistemaTrasp integer. No object reference is kept, and
  ''' nothing here checks that the number matches any id.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiZonaSistemaTraspType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Written as flat risultatiMensili elements of risultatiZonaTraspMensiliType. The element name
    ''' matches the one used on the other zone and system types, but the entry type differs.
    ''' </summary>
    Private risultatiMensiliField() As risultatiZonaTraspMensiliType
    
    Private idField As Integer
    
    ''' <summary>
    ''' Always written, as 0 when never assigned, because it has no Specified flag.
    ''' </summary>
    Private rifSistemaTraspField As Integer
    
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiZonaTraspMensiliType()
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
    Public Property rifSistemaTrasp() As Integer
      Get
        Return Me.rifSistemaTraspField
      End Get
      Set
        Me.rifSistemaTraspField = value
      End Set
    End Property
  End Class
  
  ''' <summary>
  ''' Mixes nested elements (tubi, risultatiMensili) with attributes. Like the other zone types it
  ''' refers to its system by number, through rifSistemaVent.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiZonaSistemaVentType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Each entry becomes an element named tubi, plural even for a single pipe, because XmlElement
    ''' applies the given name to every item. There is no wrapper element.
    ''' </summary>
    Private tubiField() As risultatiTuboType
    
    Private risultatiMensiliField() As risultatiZonaSistemaVentMensiliType
    
    Private idField As Integer
    
    ''' <summary>
    ''' Always written. Nothing here resolves it to a system object or checks that it is non-zero.
    ''' </summary>
    Private rifSistemaVentField As Integer
    
    ''' <summary>
    ''' Written only while f_c_v_soloVFieldSpecified is True. On reading, a present attribute sets
    ''' both the value and the flag.
    ''' </summary>
    Private f_c_v_soloVField As Double
    
    Private f_c_v_soloVFieldSpecified As Boolean
    
    ''' <summary>
    ''' w_ha_da_punto is independent of f_c_v_soloV, with its own flag and default of 0.0.
    ''' </summary>
    Private w_ha_da_puntoField As Double
    
    Private w_ha_da_puntoFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("tubi")>  _
    Public Property tubi() As risultatiTuboType()
      Get
        Return Me.tubiField
      End Get
      Set
        Me.tubiField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiZonaSistemaVentMensiliType()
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
    Public Property rifSistemaVent() As Integer
      Get
        Return Me.rifSistemaVentField
      End Get
      Set
        Me.rifSistemaVentField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_c_v_soloV() As Double
      Get
        Return Me.f_c_v_soloVField
      End Get
      Set
        Me.f_c_v_soloVField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property f_c_v_soloVSpecified() As Boolean
      Get
        Return Me.f_c_v_soloVFieldSpecified
      End Get
      Set
        Me.f_c_v_soloVFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_ha_da_punto() As Double
      Get
        Return Me.w_ha_da_puntoField
      End Get
      Set
        Me.w_ha_da_puntoField = value
      End Set
    End Property
    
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
  ''' Besides nested terminal and per-entry arrays, carries two optional Booleans and the only
  ''' optional Integer in this file. Its system link is the plain rifSistemaRaf number.
  ''' </summary>
  <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
   System.SerializableAttribute(),  _
   System.Diagnostics.DebuggerStepThroughAttribute(),  _
   System.ComponentModel.DesignerCategoryAttribute("code"),  _
   System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
  Public Class risultatiZonaSistemaRafType
    Inherits risultatiComuniType
    
    ''' <summary>
    ''' Each entry is written as a separate tipoTerminale element directly under this object, ahead
    ''' of the risultatiMensili elements.
    ''' </summary>
    Private tipoTerminaleField() As risultatiTipoTerminaleType
    
    Private risultatiMensiliField() As risultatiZonaSistemaRafMensiliType
    
    Private idField As Integer
    
    ''' <summary>
    ''' Always written, with 0 both as the default and for an absent attribute on input.
    ''' </summary>
    Private rifSistemaRafField As Integer
    
    ''' <summary>
    ''' Written as true or false only while its flag is True. With the flag False, an explicit False
    ''' and an unset value look the same to a reader, because neither produces an attribute. When
    ''' reading, XmlConvert also accepts 1 and 0.
    ''' </summary>
    Private sistemaPerVentilazioneField As Boolean
    
    Private sistemaPerVentilazioneFieldSpecified As Boolean
    
    ''' <summary>
    ''' sistemaMisto is independent of sistemaPerVentilazione. Both can be true at once, since
    ''' nothing here relates them.
    ''' </summary>
    Private sistemaMistoField As Boolean
    
    Private sistemaMistoFieldSpecified As Boolean
    
    ''' <summary>
    ''' Optional Double. Assigning it without setting phi_em_des_si_zFieldSpecified leaves it out of
    ''' the report.
    ''' </summary>
    Private phi_em_des_si_zField As Double
    
    Private phi_em_des_si_zFieldSpecified As Boolean
    
    ''' <summary>
    ''' ordinamento is the only optional Integer here. To write a deliberate 0 its flag must be set,
    ''' unlike id and rifSistemaRaf, which are always written.
    ''' </summary>
    Private ordinamentoField As Integer
    
    Private ordinamentoFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlElementAttribute("tipoTerminale")>  _
    Public Property tipoTerminale() As risultatiTipoTerminaleType()
      Get
        Return Me.tipoTerminaleField
      End Get
      Set
        Me.tipoTerminaleField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiZonaSistemaRafMensiliType()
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
    Public Property rifSistemaRaf() As Integer
      Get
        Return Me.rifSistemaRafField
      End Get
      Set
        Me.rifSistemaRafField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sistemaPerVentilazione() As Boolean
      Get
        Return Me.sistemaPerVentilazioneField
      End Get
      Set
        Me.sistemaPerVentilazioneField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sistemaPerVentilazioneSpecified() As Boolean
      Get
        Return Me.sistemaPerVentilazioneFieldSpecified
      End Get
      Set
        Me.sistemaPerVentilazioneFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property sistemaMisto() As Boolean
      Get
        Return Me.sistemaMistoField
      End Get
      Set
        Me.sistemaMistoField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property sistemaMistoSpecified() As Boolean
      Get
        Return Me.sistemaMistoFieldSpecified
      End Get
      Set
        Me.sistemaMistoFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property phi_em_des_si_z() As Double
      Get
        Return Me.phi_em_des_si_zField
      End Get
      Set
        Me.phi_em_des_si_zField = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property phi_em_des_si_zSpecified() As Boolean
      Get
        Return Me.phi_em_des_si_zFieldSpecified
      End Get
      Set
        Me.phi_em_des_si_zFieldSpecified = value
      End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ordinamento() As Integer
      Get
        Return Me.ordinamentoField
      End Get
      Set
        Me.ordinamentoField = value
      End Set
    End Property
    
    ''' <summary>
    ''' Set this to True whenever ordinamento carries a meaningful value. Otherwise readers see no
    ''' attribute and get 0 with the flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ordinamentoSpecified() As Boolean
      Get
        Return Me.ordinamentoFieldSpecified
      End Get
      Set
        Me.ordinamentoFieldSpecified = value
      End Set
    End Property
  End Class
  
End Namespace
