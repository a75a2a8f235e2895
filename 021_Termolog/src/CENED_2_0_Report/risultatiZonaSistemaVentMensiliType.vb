' Holds one month of ventilation-system results for a zone: va_adj, delta_th_vent, wv_d2 and the
' indoor temperature theta_in_i. Each is an optional Double XML attribute added to the inherited
' month data. As in the other monthly types, every value has an XmlIgnore Specified flag that
' XmlSerializer checks before writing the attribute and sets to True when reading it. A value
' reaches the report only when its flag is set.
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiZonaSistemaVentMensiliType
    Inherits risultatiComuniMensiliType

    Private va_adjField As Double

    Private va_adjFieldSpecified As Boolean

    Private delta_th_ventField As Double

    Private delta_th_ventFieldSpecified As Boolean

    Private wv_d2Field As Double

    Private wv_d2FieldSpecified As Boolean

    Private theta_in_iField As Double

    Private theta_in_iFieldSpecified As Boolean

    '''<comentario>
    ''' Aerazione.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property va_adj() As Double
        Get
            Return Me.va_adjField
        End Get
        Set(ByVal value As Double)
            Me.va_adjField = value
        End Set
    End Property

    ''' <summary>
    ''' With this False, va_adj is skipped on output even when nonzero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property va_adjSpecified() As Boolean
        Get
            Return Me.va_adjFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.va_adjFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Bilancio Energetico.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_th_vent() As Double
        Get
            Return Me.delta_th_ventField
        End Get
        Set(ByVal value As Double)
            ' Any Double, including 0 or a negative number, is stored as is.
            Me.delta_th_ventField = value
        End Set
    End Property

    ''' <summary>
    ''' Whether delta_th_vent was given is marked only by this flag, never by its value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property delta_th_ventSpecified() As Boolean
        Get
            Return Me.delta_th_ventFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.delta_th_ventFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Ventilazione meccanica.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property wv_d2() As Double
        Get
            Return Me.wv_d2Field
        End Get
        Set(ByVal value As Double)
            Me.wv_d2Field = value
        End Set
    End Property

    ''' <summary>
    ''' Set this together with wv_d2, or the mechanical ventilation value is left out of the
    ''' serialized month.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property wv_d2Specified() As Boolean
        Get
            Return Me.wv_d2FieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.wv_d2FieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Temperatura interna del sistema per il mese, in [°C].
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
    ''' A theta_in_i of 0 °C is written only when this flag is True. Deserializing a record without
    ''' the attribute leaves the value at 0 and this flag at False.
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
End Class

End Namespace
