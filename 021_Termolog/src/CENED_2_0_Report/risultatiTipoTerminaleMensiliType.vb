' Holds the monthly results for one type of emission terminal: three energy values with ha in
' their names, three matching ones with ca, plus the design indoor temperature and the emission
' efficiency. Each value is an XML attribute paired with an XmlIgnore Specified flag.
' XmlSerializer writes a value only when its flag is True, and sets the flag when the attribute is
' read. The month and common fields come from the base type, and nothing in this type computes or
' checks its values.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTipoTerminaleMensiliType
    Inherits risultatiComuniMensiliType

    ''' <summary>
    ''' The energies in this type are in kWh, per the property comments, and are stored exactly as
    ''' set with no conversion.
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
    ''' The efficiency is stored as given with no range check, so 0.95 and 95 are both kept
    ''' unchanged.
    ''' </summary>
    Private eta_c_hField As Double

    Private eta_c_hFieldSpecified As Boolean

    Private q_ca_da2_lsField As Double

    Private q_ca_da2_lsFieldSpecified As Boolean

    Private w_ca_da2Field As Double

    Private w_ca_da2FieldSpecified As Boolean

    Private q_ca_da2_inField As Double

    Private q_ca_da2_inFieldSpecified As Boolean

    '''<comentario>
    ''' Perdita netta di energia dal terminale di emissione. [kWh]
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ha_da2_ls() As Double
        Get
            Return Me.q_ha_da2_lsField
        End Get
        Set(ByVal value As Double)
            Me.q_ha_da2_lsField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting q_ha_da2_ls alone does not emit it. With this flag False the serializer skips the
    ''' attribute, so after a round trip 0 and missing are told apart only by the flag.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ha_da2_lsSpecified() As Boolean
        Get
            Return Me.q_ha_da2_lsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ha_da2_lsFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Energia trasferita con il fluido che origina le perdite, in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ha_da2() As Double
        Get
            Return Me.w_ha_da2Field
        End Get
        Set(ByVal value As Double)
            Me.w_ha_da2Field = value
        End Set
    End Property

    ''' <summary>
    ''' Each of the eight values has its own flag, so a record may carry any subset of them, e.g.
    ''' only w_ha_da2 and eta_c_h.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ha_da2Specified() As Boolean
        Get
            Return Me.w_ha_da2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_ha_da2FieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Perdita interna di energia dal terminale di emissione. [kWh]
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ha_da2_in() As Double
        Get
            Return Me.q_ha_da2_inField
        End Get
        Set(ByVal value As Double)
            Me.q_ha_da2_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ha_da2_inSpecified() As Boolean
        Get
            Return Me.q_ha_da2_inFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ha_da2_inFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Temperatura interna di progetto nella zona servita, in [°C].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_in_i() As Double
        Get
            Return Me.theta_in_iField
        End Get
        Set(ByVal value As Double)
            Me.theta_in_iField = value
        End Set
    End Property

    ''' <summary>
    ''' 0 °C is a valid temperature, so this flag is the only way to tell it apart from an unset
    ''' theta_in_i.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property theta_in_iSpecified() As Boolean
        Get
            Return Me.theta_in_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_in_iFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' rendimento di emissione del terminale di emissione.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_c_h() As Double
        Get
            Return Me.eta_c_hField
        End Get
        Set(ByVal value As Double)
            Me.eta_c_hField = value
        End Set
    End Property

    ''' <summary>
    ''' When False, eta_c_h is omitted from the XML whatever its value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_c_hSpecified() As Boolean
        Get
            Return Me.eta_c_hFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_c_hFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Perdita netta di energia dal terminale di emissione. [kWh]
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ca_da2_ls() As Double
        Get
            Return Me.q_ca_da2_lsField
        End Get
        Set(ByVal value As Double)
            Me.q_ca_da2_lsField = value
        End Set
    End Property

    ''' <summary>
    ''' The ca values have flags independent of the ha values. Filling only the ha group leaves the
    ''' ca flags False, so the ca group is left out of the XML.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ca_da2_lsSpecified() As Boolean
        Get
            Return Me.q_ca_da2_lsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ca_da2_lsFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Energia trasferita con il fluido che origina le perdite, in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_ca_da2() As Double
        Get
            Return Me.w_ca_da2Field
        End Get
        Set(ByVal value As Double)
            Me.w_ca_da2Field = value
        End Set
    End Property

    ''' <summary>
    ''' Reading a record without the w_ca_da2 attribute leaves this False and w_ca_da2 at 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_ca_da2Specified() As Boolean
        Get
            Return Me.w_ca_da2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_ca_da2FieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Perdita interna di energia dal terminale di emissione. [kWh]
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ca_da2_in() As Double
        Get
            Return Me.q_ca_da2_inField
        End Get
        Set(ByVal value As Double)
            Me.q_ca_da2_inField = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last flag of the record, and it follows the same write-only-when-True rule as
    ''' the others.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ca_da2_inSpecified() As Boolean
        Get
            Return Me.q_ca_da2_inFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ca_da2_inFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
