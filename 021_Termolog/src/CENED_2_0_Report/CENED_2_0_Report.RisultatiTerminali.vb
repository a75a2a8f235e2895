' Describes a nested result tree in the report XML namespace for XmlSerializer. A
' risultatiZonaSistemaRiscType holds tipoTerminale entries, each risultatiTipoTerminaleType holds
' tuboSecondario and reteTerziaria entries, and each risultatiReteTerziariaType holds terminale
' entries. Every level also carries its own risultatiMensili list. All three classes inherit
' risultatiComuniType, so the serializer also processes the members declared there. None has an
' XmlRoot, so they appear only as children of other elements. Double and Boolean attributes are
' optional through Specified flags, while id, and rifSistemaRisc on the zone, are written every
' time.
Imports System.Xml.Serialization
Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Partial Public Class risultatiTipoTerminaleType
    Inherits risultatiComuniType

    ''' <summary>
    ''' Backs tuboSecondario, serialized as repeated &lt;tuboSecondario&gt; elements directly inside
    ''' this element with no wrapper. A Nothing array writes none.
    ''' </summary>
    Private tuboSecondarioField() As risultatiTuboSecondarioType

    ''' <summary>
    ''' Backs reteTerziaria, the next level down the tree. Each entry becomes a
    ''' &lt;reteTerziaria&gt; element that can hold its own terminale list.
    ''' </summary>
    Private reteTerziariaField() As risultatiReteTerziariaType

    ''' <summary>
    ''' Backs risultatiMensili, written as repeated elements in array order. No member checks how
    ''' many entries there are.
    ''' </summary>
    Private risultatiMensiliField() As risultatiTipoTerminaleMensiliType

    ''' <summary>
    ''' Backs id. It has no Specified flag, so it is always written, and an unset id appears as
    ''' id="0".
    ''' </summary>
    Private idField As Integer

    ''' <summary>
    ''' Backs eta_ee_h, an optional Double attribute. For example, eta_ee_h = 0.95 with
    ''' eta_ee_hSpecified True writes eta_ee_h="0.95", while the flag False writes nothing.
    ''' </summary>
    Private eta_ee_hField As Double

    ''' <summary>
    ''' Set by the serializer when eta_ee_h was present on reading. It lets a missing value be told
    ''' apart from an actual 0.
    ''' </summary>
    Private eta_ee_hFieldSpecified As Boolean

    ''' <summary>
    ''' Backs eta_ee_h_cor, which follows the same value-plus-flag rule, independently of eta_ee_h.
    ''' </summary>
    Private eta_ee_h_corField As Double

    Private eta_ee_h_corFieldSpecified As Boolean

    ''' <summary>
    ''' Backs eta_ee_c, which is written only while eta_ee_cSpecified is True.
    ''' </summary>
    Private eta_ee_cField As Double

    Private eta_ee_cFieldSpecified As Boolean

    ''' <summary>
    ''' Backs eta_c_c, which is optional through eta_c_cSpecified.
    ''' </summary>
    Private eta_c_cField As Double

    Private eta_c_cFieldSpecified As Boolean

    ''' <summary>
    ''' Backs w_ha_da_punto. Setting only the value and not w_ha_da_puntoSpecified leaves it out of
    ''' the XML.
    ''' </summary>
    Private w_ha_da_puntoField As Double

    Private w_ha_da_puntoFieldSpecified As Boolean

    ''' <summary>
    ''' Backs w_ca_da_punto, which has the same optional rule as w_ha_da_punto.
    ''' </summary>
    Private w_ca_da_puntoField As Double

    Private w_ca_da_puntoFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("tuboSecondario")> _
    Public Property tuboSecondario() As risultatiTuboSecondarioType()
        Get
            Return Me.tuboSecondarioField
        End Get
        Set(value As risultatiTuboSecondarioType())
            Me.tuboSecondarioField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("reteTerziaria")> _
    Public Property reteTerziaria() As risultatiReteTerziariaType()
        Get
            Return Me.reteTerziariaField
        End Get
        Set(value As risultatiReteTerziariaType())
            Me.reteTerziariaField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili() As risultatiTipoTerminaleMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiTipoTerminaleMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_ee_h() As Double
        Get
            Return Me.eta_ee_hField
        End Get
        Set(value As Double)
            Me.eta_ee_hField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_ee_hSpecified() As Boolean
        Get
            Return Me.eta_ee_hFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_ee_hFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_ee_h_cor() As Double
        Get
            Return Me.eta_ee_h_corField
        End Get
        Set(value As Double)
            Me.eta_ee_h_corField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_ee_h_corSpecified() As Boolean
        Get
            Return Me.eta_ee_h_corFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_ee_h_corFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_ee_c() As Double
        Get
            Return Me.eta_ee_cField
        End Get
        Set(value As Double)
            Me.eta_ee_cField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_ee_cSpecified() As Boolean
        Get
            Return Me.eta_ee_cFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_ee_cFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_c_c() As Double
        Get
            Return Me.eta_c_cField
        End Get
        Set(value As Double)
            Me.eta_c_cField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_c_cSpecified() As Boolean
        Get
            Return Me.eta_c_cFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eta_c_cFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ha_da_punto() As Double
        Get
            Return Me.w_ha_da_puntoField
        End Get
        Set(value As Double)
            Me.w_ha_da_puntoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ha_da_puntoSpecified() As Boolean
        Get
            Return Me.w_ha_da_puntoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.w_ha_da_puntoFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ca_da_punto() As Double
        Get
            Return Me.w_ca_da_puntoField
        End Get
        Set(value As Double)
            Me.w_ca_da_puntoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ca_da_puntoSpecified() As Boolean
        Get
            Return Me.w_ca_da_puntoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.w_ca_da_puntoFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Partial Public Class risultatiReteTerziariaType
    Inherits risultatiComuniType

    ''' <summary>
    ''' Backs risultatiMensili for a tertiary network, written as repeated elements with no wrapper.
    ''' </summary>
    Private risultatiMensiliField() As risultatiReteTerziariaMensiliType

    ''' <summary>
    ''' Backs terminale, the leaf level of the tree. Each entry is a &lt;terminale&gt; element of
    ''' risultatiTerminaleType.
    ''' </summary>
    Private terminaleField() As risultatiTerminaleType

    ''' <summary>
    ''' Backs id, which is always written and defaults to 0.
    ''' </summary>
    Private idField As Integer

    ''' <summary>
    ''' Backs phi_em_des_d3, a Double written only while phi_em_des_d3Specified is True.
    ''' </summary>
    Private phi_em_des_d3Field As Double

    Private phi_em_des_d3FieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili() As risultatiReteTerziariaMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiReteTerziariaMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("terminale")> _
    Public Property terminale() As risultatiTerminaleType()
        Get
            Return Me.terminaleField
        End Get
        Set(value As risultatiTerminaleType())
            Me.terminaleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_em_des_d3() As Double
        Get
            Return Me.phi_em_des_d3Field
        End Get
        Set(value As Double)
            Me.phi_em_des_d3Field = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property phi_em_des_d3Specified() As Boolean
        Get
            Return Me.phi_em_des_d3FieldSpecified
        End Get
        Set(value As Boolean)
            Me.phi_em_des_d3FieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Partial Public Class risultatiZonaSistemaRiscType
    Inherits risultatiComuniType

    ''' <summary>
    ''' Backs tipoTerminale, the top of the per-zone tree. Each entry is a &lt;tipoTerminale&gt;
    ''' element holding a risultatiTipoTerminaleType.
    ''' </summary>
    Private tipoTerminaleField() As risultatiTipoTerminaleType

    ''' <summary>
    ''' Backs risultatiMensili for the zone system, written as repeated elements.
    ''' </summary>
    Private risultatiMensiliField() As risultatiZonaSistemaRiscMensiliType

    ''' <summary>
    ''' Backs id, which is always written.
    ''' </summary>
    Private idField As Integer

    ''' <summary>
    ''' Backs rifSistemaRisc. It has no Specified flag, so it is always written, and an unset value
    ''' appears as 0.
    ''' </summary>
    Private rifSistemaRiscField As Integer

    ''' <summary>
    ''' Backs sistemaPerVentilazione, an optional Boolean. The flag False omits it, and the flag
    ''' True writes "true" or "false".
    ''' </summary>
    Private sistemaPerVentilazioneField As Boolean

    Private sistemaPerVentilazioneFieldSpecified As Boolean

    ''' <summary>
    ''' Backs sistemaMisto, which is optional through sistemaMistoSpecified.
    ''' </summary>
    Private sistemaMistoField As Boolean

    Private sistemaMistoFieldSpecified As Boolean

    ''' <summary>
    ''' Backs phi_em_des_si_z, a Double written only when its flag is set.
    ''' </summary>
    Private phi_em_des_si_zField As Double

    Private phi_em_des_si_zFieldSpecified As Boolean

    ''' <summary>
    ''' Backs ordinamento. Unlike id, this integer is optional, so an unset order is omitted instead
    ''' of being written as 0.
    ''' </summary>
    Private ordinamentoField As Integer

    Private ordinamentoFieldSpecified As Boolean

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("tipoTerminale")> _
    Public Property tipoTerminale() As risultatiTipoTerminaleType()
        Get
            Return Me.tipoTerminaleField
        End Get
        Set(value As risultatiTipoTerminaleType())
            Me.tipoTerminaleField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")> _
    Public Property risultatiMensili() As risultatiZonaSistemaRiscMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(value As risultatiZonaSistemaRiscMensiliType())
            Me.risultatiMensiliField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(value As Integer)
            Me.idField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifSistemaRisc() As Integer
        Get
            Return Me.rifSistemaRiscField
        End Get
        Set(value As Integer)
            Me.rifSistemaRiscField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sistemaPerVentilazione() As Boolean
        Get
            Return Me.sistemaPerVentilazioneField
        End Get
        Set(value As Boolean)
            Me.sistemaPerVentilazioneField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sistemaPerVentilazioneSpecified() As Boolean
        Get
            Return Me.sistemaPerVentilazioneFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sistemaPerVentilazioneFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property sistemaMisto() As Boolean
        Get
            Return Me.sistemaMistoField
        End Get
        Set(value As Boolean)
            Me.sistemaMistoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property sistemaMistoSpecified() As Boolean
        Get
            Return Me.sistemaMistoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.sistemaMistoFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_em_des_si_z() As Double
        Get
            Return Me.phi_em_des_si_zField
        End Get
        Set(value As Double)
            Me.phi_em_des_si_zField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property phi_em_des_si_zSpecified() As Boolean
        Get
            Return Me.phi_em_des_si_zFieldSpecified
        End Get
        Set(value As Boolean)
            Me.phi_em_des_si_zFieldSpecified = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ordinamento() As Integer
        Get
            Return Me.ordinamentoField
        End Get
        Set(value As Integer)
            Me.ordinamentoField = value
        End Set
    End Property

    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ordinamentoSpecified() As Boolean
        Get
            Return Me.ordinamentoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.ordinamentoFieldSpecified = value
        End Set
    End Property
End Class


End Namespace
