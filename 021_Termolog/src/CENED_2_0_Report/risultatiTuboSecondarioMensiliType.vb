' Holds one month of results for the secondary collector pipes: outlet and inlet temperatures in
' °C, plus two kWh values for pipe losses and for their recovery. All of them are optional XML
' attributes added to the month data inherited from the base type. The type has the same three
' values as the primary-pipe monthly type plus q_ca_da2_ls_i. The two classes share no code, so
' they are kept in line only by hand.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboSecondarioMensiliType
    Inherits risultatiComuniMensiliType

    Private theta_out_iField As Double

    Private theta_out_iFieldSpecified As Boolean

    Private theta_in_iField As Double

    Private theta_in_iFieldSpecified As Boolean

    Private q_ha_da2_ls_iField As Double

    Private q_ha_da2_ls_iFieldSpecified As Boolean

    Private q_ca_da2_ls_iField As Double

    Private q_ca_da2_ls_iFieldSpecified As Boolean

    '''<comentario>
    ''' Temperatura in uscita dei collettori secondari, in [°C].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_out_i() As Double
        Get
            Return Me.theta_out_iField
        End Get
        Set(ByVal value As Double)
            Me.theta_out_iField = value
        End Set
    End Property

    ''' <summary>
    ''' With this False, theta_out_i is not written even when set, and a 0 °C reading is
    ''' indistinguishable from an absent one.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property theta_out_iSpecified() As Boolean
        Get
            Return Me.theta_out_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_out_iFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Temperatura in ingresso dei collettori secondari, in [°C].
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
    ''' Reading an XML record without the inlet temperature leaves this False and theta_in_i at 0.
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
    ''' Perdite di energia dal tubo dei collettori secondari [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ha_da2_ls_i() As Double
        Get
            Return Me.q_ha_da2_ls_iField
        End Get
        Set(ByVal value As Double)
            Me.q_ha_da2_ls_iField = value
        End Set
    End Property

    ''' <summary>
    ''' Set this with q_ha_da2_ls_i, or the monthly loss disappears from the report.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ha_da2_ls_iSpecified() As Boolean
        Get
            Return Me.q_ha_da2_ls_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ha_da2_ls_iFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Recupero delle perdite dei collettori secondari per 
    ''' riscaldamento. [kWh]
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_ca_da2_ls_i() As Double
        Get
            Return Me.q_ca_da2_ls_iField
        End Get
        Set(ByVal value As Double)
            ' The recovery value is stored as given. Nothing here ties it to or caps it by the
            ' loss in q_ha_da2_ls_i.
            Me.q_ca_da2_ls_iField = value
        End Set
    End Property

    ''' <summary>
    ''' The recovery has its own flag, so a record can carry losses without it. For example,
    ''' q_ha_da2_ls_i = 120 with this flag False writes only the loss attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_ca_da2_ls_iSpecified() As Boolean
        Get
            Return Me.q_ca_da2_ls_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_ca_da2_ls_iFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
