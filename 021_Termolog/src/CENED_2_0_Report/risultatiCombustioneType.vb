' Defines three XmlSerializer classes nested three levels deep. risultatiGruppoCombustioneType
' holds an id, an array of risultatiCombustioneType entries and its own monthly rows. Each entry
' holds an id, two optional Doubles and an array of risultatiCombustioneMensiliType rows, and each
' row holds a month number and thirteen optional Doubles. Every scalar becomes an XML attribute
' and every array becomes repeated child elements, so callers fill the objects top-down and
' serialize the outermost one. Each optional Double has a paired Boolean ...Specified property,
' and the attribute is written only while that flag is True.
Option Explicit On
Option Strict On

Imports System.Xml.Serialization

Namespace CENED_2_0_Report
''' <summary>
''' The XmlType attribute places the class in the report XML namespace it names. Serializable lets
''' formatter-based serialization copy the private fields, the Specified flags included.
''' DebuggerStepThrough makes the debugger skip the trivial accessors.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiCombustioneMensiliType

    ''' <summary>
    ''' mese has no Specified partner, so every row is written with it, as mese="0" if it was never
    ''' assigned; no setter checks its range.
    ''' </summary>
    Private meseField As Integer

    ''' <summary>
    ''' A new row holds 0.0 here with its flag False, so the attribute stays out of the XML until
    ''' both value and flag are assigned.
    ''' </summary>
    Private qh_gn_ls_iField As Double

    ''' <summary>
    ''' XmlSerializer finds this flag by its name, the member name plus Specified. It starts False
    ''' and changes only through its own property, never as a side effect of assigning the value.
    ''' </summary>
    Private qh_gn_ls_iFieldSpecified As Boolean

    Private qh_gn_in_iField As Double

    Private qh_gn_in_iFieldSpecified As Boolean

    Private qw_gn_ls_iField As Double

    Private qw_gn_ls_iFieldSpecified As Boolean

    Private qw_gn_in_iField As Double

    Private qw_gn_in_iFieldSpecified As Boolean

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

    Private fc_w_gn_calc_istField As Double

    Private fc_w_gn_calc_istFieldSpecified As Boolean

    Private qw_g_outField As Double

    Private qw_g_outFieldSpecified As Boolean

    Private qw_g_out_istField As Double

    Private qw_g_out_istFieldSpecified As Boolean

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
    ''' Assigning 3.2 alone leaves qh_gn_ls_iSpecified False, and the row is written without this
    ''' attribute. Setting the flag True as well yields qh_gn_ls_i="3.2", formatted invariantly, so
    ''' the decimal point does not follow the thread culture.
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

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. On reading, the serializer sets it True only
    ''' when qh_gn_ls_i is present, which is how a reader tells an absent value from a real 0.
    ''' </summary>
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
    ''' Code that copies rows between classes must copy this flag along with fc_hw_gn_calc, or the
    ''' copied value silently disappears on output.
    ''' </summary>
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

    ''' <summary>
    ''' qh_g_out and qh_g_out_ist are independent attributes with independent flags, and the class
    ''' derives neither from the other.
    ''' </summary>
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
    ''' If all thirteen flags are False, a row serializes as an element carrying only its mese
    ''' attribute.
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

''' <summary>
''' A single combustion entry inside a group. Its id, eta_g_h and eta_g_w become attributes, and its
''' monthly rows become child elements.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiCombustioneType

    ''' <summary>
    ''' This array is Nothing by default, and then no risultatiMensili children are written. Nothing
    ''' here limits it to twelve rows or rejects two rows with the same mese.
    ''' </summary>
    Private risultatiMensiliField() As risultatiCombustioneMensiliType

    Private idField As Integer

    Private eta_g_hField As Double

    Private eta_g_hFieldSpecified As Boolean

    Private eta_g_wField As Double

    Private eta_g_wFieldSpecified As Boolean

    ''' <summary>
    ''' An XmlElement name without XmlArray means there is no wrapper element. Each item is written
    ''' as a sibling risultatiMensili element in array order. The getter returns the stored array
    ''' itself, so later edits to its items show up when it is serialized.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiCombustioneMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiCombustioneMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' id has no flag, so it is always written, as id="0" if unset; nothing here checks that it is
    ''' unique among sibling entries.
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

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_g_h() As Double
        Get
            Return Me.eta_g_hField
        End Get
        Set(value As Double)
            Me.eta_g_hField = value
        End Set
    End Property

    ''' <summary>
    ''' The two flags act independently, so an entry may carry eta_g_h without eta_g_w or the other
    ''' way round.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_g_hSpecified() As Boolean
        Get
            Return Me.eta_g_hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_g_hFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_g_w() As Double
        Get
            Return Me.eta_g_wField
        End Get
        Set(value As Double)
            Me.eta_g_wField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_g_wSpecified() As Boolean
        Get
            Return Me.eta_g_wFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_g_wFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' The top of the combustion hierarchy: an id attribute plus two kinds of repeated children, the
''' risultatiCombustione entries and the group's own monthly rows.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.SerializableAttribute(),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiGruppoCombustioneType

    ''' <summary>
    ''' Both arrays start as Nothing; a null or empty array simply produces no children with that
    ''' element name.
    ''' </summary>
    Private risultatiCombustioneField() As risultatiCombustioneType

    Private risultatiMensiliField() As risultatiGruppoCombustioneMensiliType

    Private idField As Integer

    ''' <summary>
    ''' On output, all risultatiCombustione elements come before all risultatiMensili elements,
    ''' because XmlSerializer writes elements in the order the properties are declared.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiCombustione")>
    Public Property risultatiCombustione() As risultatiCombustioneType()
        Get
            Return Me.risultatiCombustioneField
        End Get
        Set(value As risultatiCombustioneType())
            Me.risultatiCombustioneField = value
        End Set
    End Property

    ''' <summary>
    ''' The element name risultatiMensili is reused here with the item type
    ''' risultatiGruppoCombustioneMensiliType. The parent element therefore decides which class a
    ''' risultatiMensili element is read into.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiGruppoCombustioneMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiGruppoCombustioneMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' Always emitted, like the entry id, because no Specified flag goes with it.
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

End Namespace
