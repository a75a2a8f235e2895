' Holds the serializable data for a generator element that extends generatoreType with twelve XML
' attributes: ten Double values, one Boolean and one Integer. Each value sits in a private field
' paired with a Boolean flag, and the flag is exposed through an XmlIgnore property whose name is
' the value's name plus Specified. XmlSerializer reads each pair together. It writes an attribute
' only when its flag is True, and it sets the flag to True when it reads that attribute. Code that
' builds these objects by hand must therefore set the value and the flag together.
Imports System.Xml.Serialization


Namespace CENED_2_0

''' <summary>
''' XmlType puts this type's XML name in the datiCalcolo namespace shown. Serializable lets runtime
''' formatters copy the private fields, flags included. DebuggerStepThrough makes the debugger step
''' over these plain accessors. The members inherited from generatoreType are serialized on the same
''' element as the attributes declared here.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class generatoreCaldaiePerditeType
    Inherits Termolog.CENED_2_0.generatoreType

    ''' <summary>
    ''' Defaults to 0.0, and that looks the same as an explicit zero; only eta_tu_cFieldSpecified
    ''' tells the two apart when the object is serialized.
    ''' </summary>
    Private eta_tu_cField As Double

    ''' <summary>
    ''' Stays False until a caller sets eta_tu_cSpecified or the deserializer finds an eta_tu_c
    ''' attribute; while it is False, the value above is left out of the XML.
    ''' </summary>
    Private eta_tu_cFieldSpecified As Boolean

    Private f_cgn_lim_min_iField As Double

    Private f_cgn_lim_min_iFieldSpecified As Boolean

    Private f_cgn_lim_max_iField As Double

    Private f_cgn_lim_max_iFieldSpecified As Boolean

    Private w_brField As Double

    Private w_brFieldSpecified As Boolean

    Private w_afField As Double

    Private w_afFieldSpecified As Boolean

    Private w_br_minField As Double

    Private w_br_minFieldSpecified As Boolean

    Private p_ch_onField As Double

    Private p_ch_onFieldSpecified As Boolean

    Private p_ch_offField As Double

    Private p_ch_offFieldSpecified As Boolean

    Private p_gn_envField As Double

    Private p_gn_envFieldSpecified As Boolean

    Private p_ch_on_minField As Double

    Private p_ch_on_minFieldSpecified As Boolean

    ''' <summary>
    ''' When pompaPrimariaFieldSpecified is True, a False value here is still written, as
    ''' pompaPrimaria="false". The flag decides whether the attribute appears, not the value.
    ''' </summary>
    Private pompaPrimariaField As Boolean

    Private pompaPrimariaFieldSpecified As Boolean

    ''' <summary>
    ''' An incoming attribute that is not a whole number in Int32 range makes deserialization of the
    ''' whole document fail.
    ''' </summary>
    Private temperatureCondensazioneField As Integer

    Private temperatureCondensazioneFieldSpecified As Boolean

    ''' <summary>
    ''' Setting this leaves eta_tu_cSpecified untouched. For example, assigning 0.93 alone still
    ''' omits the attribute, while also setting eta_tu_cSpecified = True writes eta_tu_c="0.93",
    ''' using the culture-invariant period as the decimal separator.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_tu_c() As Double
        Get
            Return eta_tu_cField
        End Get
        Set(value As Double)
            eta_tu_cField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with eta_tu_c only
    ''' by the name pattern value-name plus Specified, so renaming either property breaks the link.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_tu_cSpecified() As Boolean
        Get
            Return eta_tu_cFieldSpecified
        End Get
        Set(value As Boolean)
            eta_tu_cFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' f_cgn_lim_min_i and f_cgn_lim_max_i are stored independently; no check here keeps the
    ''' minimum at or below the maximum.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cgn_lim_min_i() As Double
        Get
            Return f_cgn_lim_min_iField
        End Get
        Set(value As Double)
            f_cgn_lim_min_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cgn_lim_min_iSpecified() As Boolean
        Get
            Return f_cgn_lim_min_iFieldSpecified
        End Get
        Set(value As Boolean)
            f_cgn_lim_min_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cgn_lim_max_i() As Double
        Get
            Return f_cgn_lim_max_iField
        End Get
        Set(value As Double)
            f_cgn_lim_max_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cgn_lim_max_iSpecified() As Boolean
        Get
            Return f_cgn_lim_max_iFieldSpecified
        End Get
        Set(value As Boolean)
            f_cgn_lim_max_iFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' w_br, w_af and w_br_min are unrelated as far as this class goes, so a w_br_min larger than
    ''' w_br is accepted and written as given.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_br() As Double
        Get
            Return w_brField
        End Get
        Set(value As Double)
            w_brField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_brSpecified() As Boolean
        Get
            Return w_brFieldSpecified
        End Get
        Set(value As Boolean)
            w_brFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_af() As Double
        Get
            Return w_afField
        End Get
        Set(value As Double)
            w_afField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_afSpecified() As Boolean
        Get
            Return w_afFieldSpecified
        End Get
        Set(value As Boolean)
            w_afFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_br_min() As Double
        Get
            Return w_br_minField
        End Get
        Set(value As Double)
            w_br_minField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_br_minSpecified() As Boolean
        Get
            Return w_br_minFieldSpecified
        End Get
        Set(value As Boolean)
            w_br_minFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' p_ch_on, p_ch_off, p_gn_env and p_ch_on_min each need their own Specified flag set; setting
    ''' one pair does not make the others appear.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property p_ch_on() As Double
        Get
            Return p_ch_onField
        End Get
        Set(value As Double)
            p_ch_onField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property p_ch_onSpecified() As Boolean
        Get
            Return p_ch_onFieldSpecified
        End Get
        Set(value As Boolean)
            p_ch_onFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property p_ch_off() As Double
        Get
            Return p_ch_offField
        End Get
        Set(value As Double)
            p_ch_offField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property p_ch_offSpecified() As Boolean
        Get
            Return p_ch_offFieldSpecified
        End Get
        Set(value As Boolean)
            p_ch_offFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property p_gn_env() As Double
        Get
            Return p_gn_envField
        End Get
        Set(value As Double)
            p_gn_envField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property p_gn_envSpecified() As Boolean
        Get
            Return p_gn_envFieldSpecified
        End Get
        Set(value As Boolean)
            p_gn_envFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property p_ch_on_min() As Double
        Get
            Return p_ch_on_minField
        End Get
        Set(value As Double)
            p_ch_on_minField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property p_ch_on_minSpecified() As Boolean
        Get
            Return p_ch_on_minFieldSpecified
        End Get
        Set(value As Boolean)
            p_ch_on_minFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property pompaPrimaria() As Boolean
        Get
            Return pompaPrimariaField
        End Get
        Set(value As Boolean)
            pompaPrimariaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property pompaPrimariaSpecified() As Boolean
        Get
            Return pompaPrimariaFieldSpecified
        End Get
        Set(value As Boolean)
            pompaPrimariaFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer, unlike the Double attributes above, so a fractional value in the XML is rejected
    ''' on read rather than stored.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property temperatureCondensazione() As Integer
        Get
            Return temperatureCondensazioneField
        End Get
        Set(value As Integer)
            temperatureCondensazioneField = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last flag in the class. With every flag False, only the inherited members of
    ''' generatoreType are written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property temperatureCondensazioneSpecified() As Boolean
        Get
            Return temperatureCondensazioneFieldSpecified
        End Get
        Set(value As Boolean)
            temperatureCondensazioneFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
