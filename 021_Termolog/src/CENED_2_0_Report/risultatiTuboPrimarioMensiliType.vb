' Holds one month of results for the generator group's primary pipe: outlet and inlet temperatures
' in °C and the energy lost from the pipe in kWh, each an optional XML attribute. Every value has
' an XmlIgnore Specified flag that XmlSerializer consults before writing and sets when reading.
' Values must therefore be set together with their flags to appear in the report.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiTuboPrimarioMensiliType
    Inherits risultatiComuniMensiliType

    Private theta_out_iField As Double

    Private theta_out_iFieldSpecified As Boolean

    Private theta_in_iField As Double

    Private theta_in_iFieldSpecified As Boolean

    Private q_ha_da2_ls_iField As Double

    Private q_ha_da2_ls_iFieldSpecified As Boolean

    '''<comentario>
    ''' Temperatura in uscita dal tubo primario del gruppo generatori, in [°C].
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
    ''' Left False, an assigned theta_out_i is dropped on serialization. A 0 °C outlet temperature
    ''' also needs this flag to be told apart from no value.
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
    ''' Temperatura in ingresso al tubo primario del gruppo generatori, in [°C].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_in_i() As Double
        Get
            Return Me.theta_in_iField
        End Get
        Set(ByVal value As Double)
            ' The inlet and outlet temperatures are stored independently. Nothing relates them or
            ' derives the loss from their difference.
            Me.theta_in_iField = value
        End Set
    End Property

    ''' <summary>
    ''' Inlet and outlet flags are separate, so a record may carry one temperature without the
    ''' other.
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
    ''' Perdite di energia dal tubo primario del gruppo generatori [kWh].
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
    ''' Read this after deserialization to learn whether the loss was present in the XML rather than
    ''' left at its default of 0.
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
End Class

End Namespace
