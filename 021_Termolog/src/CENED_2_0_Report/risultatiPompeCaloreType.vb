' Defines four XmlSerializer classes. risultatiGruppoPompeCaloreType holds an id, an array of
' risultatiPompeCaloreType entries and its own monthly rows. Each entry holds an id, eleven
' optional Doubles and an array of risultatiPompeCaloreMensiliType rows, whose items carry a month
' number and four optional Doubles. risultatiBiomassaMensiliType is not nested in any class here;
' it holds a month number and seventeen optional Doubles. Scalars map to XML attributes, arrays to
' repeated child elements, and each optional Double is written only while its paired ...Specified
' flag is True.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace CENED_2_0_Report
''' <summary>
''' A monthly row of a risultatiPompeCaloreType entry. It uses the same report XML namespace as the
''' combustion classes, so these rows and combustion rows can sit in one document.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiPompeCaloreMensiliType

    ''' <summary>
    ''' mese has no flag, so every row is written with it, defaulting to 0 when unset; no range
    ''' check is made.
    ''' </summary>
    Private meseField As Integer

    Private coph_mField As Double

    ''' <summary>
    ''' Starts False and is changed only through coph_mSpecified; assigning coph_m never touches it.
    ''' </summary>
    Private coph_mFieldSpecified As Boolean

    Private copw_mField As Double

    Private copw_mFieldSpecified As Boolean

    Private wgn_aux_hField As Double

    Private wgn_aux_hFieldSpecified As Boolean

    Private wgn_aux_wField As Double

    Private wgn_aux_wFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set(value As Integer)
            Me.meseField = value
        End Set
    End Property

    ''' <summary>
    ''' For example, a row with mese = 1 and coph_m = 3.5 but coph_mSpecified False is written with
    ''' only mese="1". After coph_mSpecified = True, coph_m="3.5" is also written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property coph_m() As Double
        Get
            Return Me.coph_mField
        End Get
        Set(value As Double)
            Me.coph_mField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. On reading, it becomes True only if coph_m is
    ''' present, so an absent coph_m reads back as 0 with this flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property coph_mSpecified() As Boolean
        Get
            Return Me.coph_mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.coph_mFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' copw_m has its own flag and no link to coph_m, so either can appear in a row without the
    ''' other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property copw_m() As Double
        Get
            Return Me.copw_mField
        End Get
        Set(value As Double)
            Me.copw_mField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property copw_mSpecified() As Boolean
        Get
            Return Me.copw_mFieldSpecified
        End Get
        Set(value As Boolean)
            Me.copw_mFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' wgn_aux_h and wgn_aux_w also exist on risultatiBiomassaMensiliType below, but the two
    ''' classes share no base type. Values must be copied member by member, flags included.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wgn_aux_h() As Double
        Get
            Return Me.wgn_aux_hField
        End Get
        Set(value As Double)
            Me.wgn_aux_hField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting wgn_aux_h to 0 and this flag True writes wgn_aux_h="0". Leaving the flag False omits
    ''' the attribute, so zero and absent stay distinguishable.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wgn_aux_hSpecified() As Boolean
        Get
            Return Me.wgn_aux_hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wgn_aux_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wgn_aux_w() As Double
        Get
            Return Me.wgn_aux_wField
        End Get
        Set(value As Double)
            Me.wgn_aux_wField = value
        End Set
    End Property

    ''' <summary>
    ''' The last flag of the row; with all four flags False, the row reduces to its mese attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wgn_aux_wSpecified() As Boolean
        Get
            Return Me.wgn_aux_wFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wgn_aux_wFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' One entry in a group: an id and eleven optional Double attributes, with its monthly rows as
''' child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiPompeCaloreType

    ''' <summary>
    ''' Starts as Nothing, so an entry built without monthly rows serializes with no
    ''' risultatiMensili children. The array is neither sized nor checked for one row per mese.
    ''' </summary>
    Private risultatiMensiliField() As risultatiPompeCaloreMensiliType

    Private idField As Integer

    ''' <summary>
    ''' Each optional value below pairs a Double field with a ...FieldSpecified Boolean, starting at
    ''' 0.0 and False.
    ''' </summary>
    Private qgn_out_1_h_spfField As Double

    Private qgn_out_1_h_spfFieldSpecified As Boolean

    Private qgn_out_1_spfField As Double

    Private qgn_out_1_spfFieldSpecified As Boolean

    Private qgn_out_2_spfField As Double

    Private qgn_out_2_spfFieldSpecified As Boolean

    Private qgn_in_1_spfField As Double

    Private qgn_in_1_spfFieldSpecified As Boolean

    Private qgn_in_2_spfField As Double

    Private qgn_in_2_spfFieldSpecified As Boolean

    Private spf1Field As Double

    Private spf1FieldSpecified As Boolean

    Private spf2Field As Double

    Private spf2FieldSpecified As Boolean

    Private qgn_amb_1Field As Double

    Private qgn_amb_1FieldSpecified As Boolean

    Private qgn_amb_2Field As Double

    Private qgn_amb_2FieldSpecified As Boolean

    Private qgn_amb_spf_hField As Double

    Private qgn_amb_spf_hFieldSpecified As Boolean

    Private qgn_amb_spf_wField As Double

    Private qgn_amb_spf_wFieldSpecified As Boolean

    ''' <summary>
    ''' There is no wrapper element: each array item becomes a risultatiMensili element directly
    ''' under the entry, in array order. The getter hands out the stored array itself rather than a
    ''' copy made here.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiPompeCaloreMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiPompeCaloreMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' Always written, as id="0" if unset, since it has no Specified flag; siblings are not checked
    ''' for duplicates.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property

    ''' <summary>
    ''' With qgn_out_1_h_spf = 1200.5 and its flag True, the entry carries qgn_out_1_h_spf="1200.5"
    ''' whatever the thread culture, because XmlSerializer formats Double invariantly.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_out_1_h_spf() As Double
        Get
            Return Me.qgn_out_1_h_spfField
        End Get
        Set(value As Double)
            Me.qgn_out_1_h_spfField = value
        End Set
    End Property

    ''' <summary>
    ''' On reading, this flag turns True only when the attribute appears, so code consuming a parsed
    ''' entry should test it before trusting qgn_out_1_h_spf.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_out_1_h_spfSpecified() As Boolean
        Get
            Return Me.qgn_out_1_h_spfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_out_1_h_spfFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_out_1_spf() As Double
        Get
            Return Me.qgn_out_1_spfField
        End Get
        Set(value As Double)
            Me.qgn_out_1_spfField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_out_1_spfSpecified() As Boolean
        Get
            Return Me.qgn_out_1_spfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_out_1_spfFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' qgn_out_2_spf is a separate stored value; nothing here sums or compares it with the
    ''' qgn_out_1 values.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_out_2_spf() As Double
        Get
            Return Me.qgn_out_2_spfField
        End Get
        Set(value As Double)
            Me.qgn_out_2_spfField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_out_2_spfSpecified() As Boolean
        Get
            Return Me.qgn_out_2_spfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_out_2_spfFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_in_1_spf() As Double
        Get
            Return Me.qgn_in_1_spfField
        End Get
        Set(value As Double)
            Me.qgn_in_1_spfField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_in_1_spfSpecified() As Boolean
        Get
            Return Me.qgn_in_1_spfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_in_1_spfFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_in_2_spf() As Double
        Get
            Return Me.qgn_in_2_spfField
        End Get
        Set(value As Double)
            Me.qgn_in_2_spfField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_in_2_spfSpecified() As Boolean
        Get
            Return Me.qgn_in_2_spfFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_in_2_spfFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' spf1 and spf2 are plain stored values, not computed from the qgn_out and qgn_in attributes.
    ''' A caller that changes those must set spf1 and spf2 itself.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property spf1() As Double
        Get
            Return Me.spf1Field
        End Get
        Set(value As Double)
            Me.spf1Field = value
        End Set
    End Property

    ''' <summary>
    ''' Becomes True on deserialization only if spf1 is present, letting code tell a missing spf1
    ''' from one written as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property spf1Specified() As Boolean
        Get
            Return Me.spf1FieldSpecified
        End Get
        Set(value As Boolean)
            Me.spf1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property spf2() As Double
        Get
            Return Me.spf2Field
        End Get
        Set(value As Double)
            Me.spf2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property spf2Specified() As Boolean
        Get
            Return Me.spf2FieldSpecified
        End Get
        Set(value As Boolean)
            Me.spf2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' qgn_amb_1 and qgn_amb_2 have independent flags, so an entry may report either one alone.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_amb_1() As Double
        Get
            Return Me.qgn_amb_1Field
        End Get
        Set(value As Double)
            Me.qgn_amb_1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_amb_1Specified() As Boolean
        Get
            Return Me.qgn_amb_1FieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_amb_1FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_amb_2() As Double
        Get
            Return Me.qgn_amb_2Field
        End Get
        Set(value As Double)
            Me.qgn_amb_2Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_amb_2Specified() As Boolean
        Get
            Return Me.qgn_amb_2FieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_amb_2FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' qgn_amb_spf_h and qgn_amb_spf_w are stored separately from qgn_amb_1 and qgn_amb_2; the
    ''' class keeps no relation among the four.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_amb_spf_h() As Double
        Get
            Return Me.qgn_amb_spf_hField
        End Get
        Set(value As Double)
            Me.qgn_amb_spf_hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_amb_spf_hSpecified() As Boolean
        Get
            Return Me.qgn_amb_spf_hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_amb_spf_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qgn_amb_spf_w() As Double
        Get
            Return Me.qgn_amb_spf_wField
        End Get
        Set(value As Double)
            Me.qgn_amb_spf_wField = value
        End Set
    End Property

    ''' <summary>
    ''' The last optional attribute of the entry. If every flag is False, the entry element carries
    ''' only id plus its monthly children.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qgn_amb_spf_wSpecified() As Boolean
        Get
            Return Me.qgn_amb_spf_wFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qgn_amb_spf_wFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The top of the pump hierarchy: an id attribute, the repeated risultatiPompeCalore entries, and
''' the group's own monthly rows.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiGruppoPompeCaloreType

    ''' <summary>
    ''' Both arrays start as Nothing, and a null or empty array writes no children of that name.
    ''' </summary>
    Private risultatiPompeCaloreField() As risultatiPompeCaloreType

    Private risultatiMensiliField() As risultatiGruppoPompeCaloreMensiliType

    Private idField As Integer

    ''' <summary>
    ''' Because XmlSerializer follows property declaration order, all risultatiPompeCalore elements
    ''' are written before any group-level risultatiMensili element.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiPompeCalore")>
    Public Property risultatiPompeCalore() As risultatiPompeCaloreType()
        Get
            Return Me.risultatiPompeCaloreField
        End Get
        Set(value As risultatiPompeCaloreType())
            Me.risultatiPompeCaloreField = value
        End Set
    End Property

    ''' <summary>
    ''' Here risultatiMensili holds risultatiGruppoPompeCaloreMensiliType items, while the same name
    ''' inside an entry holds risultatiPompeCaloreMensiliType. The parent element decides which
    ''' class is built on reading.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiGruppoPompeCaloreMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiGruppoPompeCaloreMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' Always written because it has no flag, and defaults to 0 when the group is built without
    ''' one.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property
End Class

''' <summary>
''' A monthly row with the thirteen optional attributes of risultatiCombustioneMensiliType plus
''' wgn_aux, wgn_aux_h, wgn_aux_w and fc_w_gn_calc. It shares no base class with that type, so code
''' handling both must map each member and flag by hand.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiBiomassaMensiliType
    ''' <summary>
    ''' The fields are packed without blank lines but follow the same rule as the other classes:
    ''' each Double has a Boolean partner, and only mese lacks one.
    ''' </summary>
    Private meseField As Integer
    Private qh_gn_ls_iField As Double
    Private qh_gn_ls_iFieldSpecified As Boolean
    Private qh_gn_in_iField As Double
    Private qh_gn_in_iFieldSpecified As Boolean
    Private qw_gn_ls_iField As Double
    Private qw_gn_ls_iFieldSpecified As Boolean
    Private qw_gn_in_iField As Double
    Private qw_gn_in_iFieldSpecified As Boolean
    ''' <summary>
    ''' wgn_aux is a third stored value beside wgn_aux_h and wgn_aux_w; the class neither sums those
    ''' two into it nor checks that they agree.
    ''' </summary>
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
    ''' <summary>
    ''' fc_w_gn_calc is one of the four attributes combustion rows lack; those rows have only
    ''' fc_w_gn_calc_ist.
    ''' </summary>
    Private fc_w_gn_calcField As Double
    Private fc_w_gn_calcFieldSpecified As Boolean
    Private fc_w_gn_calc_istField As Double
    Private fc_w_gn_calc_istFieldSpecified As Boolean
    Private qw_g_outField As Double
    Private qw_g_outFieldSpecified As Boolean
    Private qw_g_out_istField As Double
    Private qw_g_out_istFieldSpecified As Boolean

    ''' <summary>
    ''' Written on every row, defaulting to 0, since no Specified flag controls it.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set(value As Integer)
            Me.meseField = value
        End Set
    End Property

    ''' <summary>
    ''' As elsewhere, assigning qh_gn_ls_i does not set qh_gn_ls_iSpecified; both must be set before
    ''' the attribute appears.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qh_gn_ls_i() As Double
        Get
            Return Me.qh_gn_ls_iField
        End Get
        Set(value As Double)
            Me.qh_gn_ls_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qh_gn_ls_iSpecified() As Boolean
        Get
            Return Me.qh_gn_ls_iFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qh_gn_ls_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qh_gn_in_i() As Double
        Get
            Return Me.qh_gn_in_iField
        End Get
        Set(value As Double)
            Me.qh_gn_in_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qh_gn_in_iSpecified() As Boolean
        Get
            Return Me.qh_gn_in_iFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qh_gn_in_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qw_gn_ls_i() As Double
        Get
            Return Me.qw_gn_ls_iField
        End Get
        Set(value As Double)
            Me.qw_gn_ls_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qw_gn_ls_iSpecified() As Boolean
        Get
            Return Me.qw_gn_ls_iFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qw_gn_ls_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qw_gn_in_i() As Double
        Get
            Return Me.qw_gn_in_iField
        End Get
        Set(value As Double)
            Me.qw_gn_in_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qw_gn_in_iSpecified() As Boolean
        Get
            Return Me.qw_gn_in_iFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qw_gn_in_iFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' A value such as 0.75 appears as wgn_aux="0.75" only after wgn_auxSpecified is also set True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wgn_aux() As Double
        Get
            Return Me.wgn_auxField
        End Get
        Set(value As Double)
            Me.wgn_auxField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the XML; reading sets it True only when wgn_aux is present
    ''' in the row.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wgn_auxSpecified() As Boolean
        Get
            Return Me.wgn_auxFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wgn_auxFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wgn_aux_h() As Double
        Get
            Return Me.wgn_aux_hField
        End Get
        Set(value As Double)
            Me.wgn_aux_hField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wgn_aux_hSpecified() As Boolean
        Get
            Return Me.wgn_aux_hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wgn_aux_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wgn_aux_w() As Double
        Get
            Return Me.wgn_aux_wField
        End Get
        Set(value As Double)
            Me.wgn_aux_wField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wgn_aux_wSpecified() As Boolean
        Get
            Return Me.wgn_aux_wFieldSpecified
        End Get
        Set(value As Boolean)
            Me.wgn_aux_wFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fc_hw_gn_calc() As Double
        Get
            Return Me.fc_hw_gn_calcField
        End Get
        Set(value As Double)
            Me.fc_hw_gn_calcField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fc_hw_gn_calcSpecified() As Boolean
        Get
            Return Me.fc_hw_gn_calcFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fc_hw_gn_calcFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property q_hw_g_out() As Double
        Get
            Return Me.q_hw_g_outField
        End Get
        Set(value As Double)
            Me.q_hw_g_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property q_hw_g_outSpecified() As Boolean
        Get
            Return Me.q_hw_g_outFieldSpecified
        End Get
        Set(value As Boolean)
            Me.q_hw_g_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fc_h_gn_calc() As Double
        Get
            Return Me.fc_h_gn_calcField
        End Get
        Set(value As Double)
            Me.fc_h_gn_calcField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fc_h_gn_calcSpecified() As Boolean
        Get
            Return Me.fc_h_gn_calcFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fc_h_gn_calcFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fc_h_gn_calc_ist() As Double
        Get
            Return Me.fc_h_gn_calc_istField
        End Get
        Set(value As Double)
            Me.fc_h_gn_calc_istField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fc_h_gn_calc_istSpecified() As Boolean
        Get
            Return Me.fc_h_gn_calc_istFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fc_h_gn_calc_istFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qh_g_out() As Double
        Get
            Return Me.qh_g_outField
        End Get
        Set(value As Double)
            Me.qh_g_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qh_g_outSpecified() As Boolean
        Get
            Return Me.qh_g_outFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qh_g_outFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qh_g_out_ist() As Double
        Get
            Return Me.qh_g_out_istField
        End Get
        Set(value As Double)
            Me.qh_g_out_istField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qh_g_out_istSpecified() As Boolean
        Get
            Return Me.qh_g_out_istFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qh_g_out_istFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Assigned and flagged independently of fc_w_gn_calc_ist below, so a row may carry either,
    ''' both or neither.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fc_w_gn_calc() As Double
        Get
            Return Me.fc_w_gn_calcField
        End Get
        Set(value As Double)
            Me.fc_w_gn_calcField = value
        End Set
    End Property

    ''' <summary>
    ''' Left False, it drops fc_w_gn_calc from output even when the stored value is non-zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fc_w_gn_calcSpecified() As Boolean
        Get
            Return Me.fc_w_gn_calcFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fc_w_gn_calcFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property fc_w_gn_calc_ist() As Double
        Get
            Return Me.fc_w_gn_calc_istField
        End Get
        Set(value As Double)
            Me.fc_w_gn_calc_istField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property fc_w_gn_calc_istSpecified() As Boolean
        Get
            Return Me.fc_w_gn_calc_istFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fc_w_gn_calc_istFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qw_g_out() As Double
        Get
            Return Me.qw_g_outField
        End Get
        Set(value As Double)
            Me.qw_g_outField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qw_g_outSpecified() As Boolean
        Get
            Return Me.qw_g_outFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qw_g_outFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' qw_g_out_ist is not derived from qw_g_out; callers set each one directly.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qw_g_out_ist() As Double
        Get
            Return Me.qw_g_out_istField
        End Get
        Set(value As Double)
            Me.qw_g_out_istField = value
        End Set
    End Property

    ''' <summary>
    ''' The last flag of the row; with all seventeen flags False, the row is written with only its
    ''' mese attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qw_g_out_istSpecified() As Boolean
        Get
            Return Me.qw_g_out_istFieldSpecified
        End Get
        Set(value As Boolean)
            Me.qw_g_out_istFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
