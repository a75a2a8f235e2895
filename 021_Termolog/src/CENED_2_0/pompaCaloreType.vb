' Holds the serializable data for a generator element derived from generatoreType. It has an
' optional array of theta_sfType items and thirty-seven XML attributes: thirty-six Double and one
' Integer. Each scalar attribute uses a private field paired with an XmlIgnore flag property named
' after it plus Specified. XmlSerializer emits the attribute only when that flag is True, and it
' raises the flag when the attribute is read. The array has no flag: whether it appears depends
' only on whether it is Nothing. Three ten-member Double series, f_cop_, f_gue_ and f_aef_, each
' take the suffixes 01 through 09 and then 1.
Imports System.Xml.Serialization


Namespace CENED_2_0

''' <summary>
''' The attributes mark the class as xsd-generated and serializable, and they place its XML type
''' name in the datiCalcolo namespace. DebuggerStepThrough skips these accessors when stepping.
''' Members inherited from generatoreType are serialized on the same element as the ones below.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Public Class pompaCaloreType
    Inherits Termolog.CENED_2_0.generatoreType

    ''' <summary>
    ''' Holds the array reference exactly as given; it starts as Nothing, and in that state the
    ''' wrapper element is not written at all.
    ''' </summary>
    Private condizioniFunzionamentoField() As theta_sfType

    ''' <summary>
    ''' Each Double field below defaults to 0.0 and is paired with a flag defaulting to False, so a
    ''' freshly created object serializes none of these attributes.
    ''' </summary>
    Private temperaturaLimiteField As Double

    Private temperaturaLimiteFieldSpecified As Boolean

    Private temperaturaMinimaCutOffField As Double

    Private temperaturaMinimaCutOffFieldSpecified As Boolean

    Private temperaturaMassimaCutOffField As Double

    Private temperaturaMassimaCutOffFieldSpecified As Boolean

    Private assorbimentoElettricoField As Double

    Private assorbimentoElettricoFieldSpecified As Boolean

    ''' <summary>
    ''' The only Integer attribute here; incoming text that is not a whole Int32 value makes
    ''' deserialization fail instead of being truncated.
    ''' </summary>
    Private comportamentoElettricoField As Integer

    Private comportamentoElettricoFieldSpecified As Boolean

    Private degradazioneAcquaField As Double

    Private degradazioneAcquaFieldSpecified As Boolean

    Private degradazioneAriaField As Double

    Private degradazioneAriaFieldSpecified As Boolean

    ''' <summary>
    ''' The f_cop_ series runs from f_cop_01 to f_cop_09 and then f_cop_1. Each member has its own
    ''' flag, so any subset of the ten can be present in the XML.
    ''' </summary>
    Private f_cop_01Field As Double

    Private f_cop_01FieldSpecified As Boolean

    Private f_cop_02Field As Double

    Private f_cop_02FieldSpecified As Boolean

    Private f_cop_03Field As Double

    Private f_cop_03FieldSpecified As Boolean

    Private f_cop_04Field As Double

    Private f_cop_04FieldSpecified As Boolean

    Private f_cop_05Field As Double

    Private f_cop_05FieldSpecified As Boolean

    Private f_cop_06Field As Double

    Private f_cop_06FieldSpecified As Boolean

    Private f_cop_07Field As Double

    Private f_cop_07FieldSpecified As Boolean

    Private f_cop_08Field As Double

    Private f_cop_08FieldSpecified As Boolean

    Private f_cop_09Field As Double

    Private f_cop_09FieldSpecified As Boolean

    Private f_cop_1Field As Double

    Private f_cop_1FieldSpecified As Boolean

    ''' <summary>
    ''' The f_gue_ series uses the same ten suffixes as f_cop_. Nothing here ties an f_gue_ value to
    ''' the f_cop_ value with the same suffix, or requires both to be present.
    ''' </summary>
    Private f_gue_01Field As Double

    Private f_gue_01FieldSpecified As Boolean

    Private f_gue_02Field As Double

    Private f_gue_02FieldSpecified As Boolean

    Private f_gue_03Field As Double

    Private f_gue_03FieldSpecified As Boolean

    Private f_gue_04Field As Double

    Private f_gue_04FieldSpecified As Boolean

    Private f_gue_05Field As Double

    Private f_gue_05FieldSpecified As Boolean

    Private f_gue_06Field As Double

    Private f_gue_06FieldSpecified As Boolean

    Private f_gue_07Field As Double

    Private f_gue_07FieldSpecified As Boolean

    Private f_gue_08Field As Double

    Private f_gue_08FieldSpecified As Boolean

    Private f_gue_09Field As Double

    Private f_gue_09FieldSpecified As Boolean

    Private f_gue_1Field As Double

    Private f_gue_1FieldSpecified As Boolean

    ''' <summary>
    ''' The f_aef_ series again uses the suffixes 01 through 09 and then 1, each value with an
    ''' independent flag.
    ''' </summary>
    Private f_aef_01Field As Double

    Private f_aef_01FieldSpecified As Boolean

    Private f_aef_02Field As Double

    Private f_aef_02FieldSpecified As Boolean

    Private f_aef_03Field As Double

    Private f_aef_03FieldSpecified As Boolean

    Private f_aef_04Field As Double

    Private f_aef_04FieldSpecified As Boolean

    Private f_aef_05Field As Double

    Private f_aef_05FieldSpecified As Boolean

    Private f_aef_06Field As Double

    Private f_aef_06FieldSpecified As Boolean

    Private f_aef_07Field As Double

    Private f_aef_07FieldSpecified As Boolean

    Private f_aef_08Field As Double

    Private f_aef_08FieldSpecified As Boolean

    Private f_aef_09Field As Double

    Private f_aef_09FieldSpecified As Boolean

    Private f_aef_1Field As Double

    ''' <summary>
    ''' This is the last flag field. Together with the other thirty-six flags, it is the only state
    ''' the serializer consults to decide which scalar attributes to emit.
    ''' </summary>
    Private f_aef_1FieldSpecified As Boolean

    ''' <summary>
    ''' With no XmlArray attribute, the wrapper element takes the property's name,
    ''' condizioniFunzionamento, and each item becomes a child theta_sf element. IsNullable:=false
    ''' means items are not written with xsi:nil. On read, an empty wrapper yields a zero-length
    ''' array, while a missing wrapper leaves the property Nothing.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("theta_sf", IsNullable:=false)> _
    Public Property condizioniFunzionamento() As theta_sfType()
        Get
            ' Returns the stored array itself, so a caller that changes an element changes this
            ' object's data too.
            Return Me.condizioniFunzionamentoField
        End Get
        Set(value As theta_sfType())
            ' Stores the caller's array without copying it. Later edits to that array by the
            ' caller show up here and in the next serialization.
            Me.condizioniFunzionamentoField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting the value does not set temperaturaLimiteSpecified. For example, assigning -5.0
    ''' writes temperaturaLimite="-5" only once the flag is True as well.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property temperaturaLimite() As Double
        Get
            Return Me.temperaturaLimiteField
        End Get
        Set(value As Double)
            Me.temperaturaLimiteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property temperaturaLimiteSpecified() As Boolean
        Get
            Return Me.temperaturaLimiteFieldSpecified
        End Get
        Set(value As Boolean)
            Me.temperaturaLimiteFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' temperaturaMinimaCutOff and temperaturaMassimaCutOff are independent, so no check here stops
    ''' the minimum from exceeding the maximum.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property temperaturaMinimaCutOff() As Double
        Get
            Return Me.temperaturaMinimaCutOffField
        End Get
        Set(value As Double)
            Me.temperaturaMinimaCutOffField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property temperaturaMinimaCutOffSpecified() As Boolean
        Get
            Return Me.temperaturaMinimaCutOffFieldSpecified
        End Get
        Set(value As Boolean)
            Me.temperaturaMinimaCutOffFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Double attributes are written in invariant culture, with a period as the decimal separator.
    ''' NaN and infinities come out as NaN, INF and -INF.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property temperaturaMassimaCutOff() As Double
        Get
            Return Me.temperaturaMassimaCutOffField
        End Get
        Set(value As Double)
            Me.temperaturaMassimaCutOffField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property temperaturaMassimaCutOffSpecified() As Boolean
        Get
            Return Me.temperaturaMassimaCutOffFieldSpecified
        End Get
        Set(value As Boolean)
            Me.temperaturaMassimaCutOffFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Like every scalar here, a value of 0 with the flag True writes assorbimentoElettrico="0".
    ''' With the flag False, nothing is written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property assorbimentoElettrico() As Double
        Get
            Return Me.assorbimentoElettricoField
        End Get
        Set(value As Double)
            Me.assorbimentoElettricoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property assorbimentoElettricoSpecified() As Boolean
        Get
            Return Me.assorbimentoElettricoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.assorbimentoElettricoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as a plain Integer. The class puts no limit on its range beyond what Int32 allows.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property comportamentoElettrico() As Integer
        Get
            Return Me.comportamentoElettricoField
        End Get
        Set(value As Integer)
            Me.comportamentoElettricoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property comportamentoElettricoSpecified() As Boolean
        Get
            Return Me.comportamentoElettricoFieldSpecified
        End Get
        Set(value As Boolean)
            Me.comportamentoElettricoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' degradazioneAcqua and degradazioneAria are separate attributes with separate flags; nothing
    ''' here requires either one, or both.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property degradazioneAcqua() As Double
        Get
            Return Me.degradazioneAcquaField
        End Get
        Set(value As Double)
            Me.degradazioneAcquaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property degradazioneAcquaSpecified() As Boolean
        Get
            Return Me.degradazioneAcquaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.degradazioneAcquaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property degradazioneAria() As Double
        Get
            Return Me.degradazioneAriaField
        End Get
        Set(value As Double)
            Me.degradazioneAriaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property degradazioneAriaSpecified() As Boolean
        Get
            Return Me.degradazioneAriaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.degradazioneAriaFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer binds this property to f_cop_01Specified only by name. Renaming either
    ''' member, or changing the suffix spelling, silently stops the flag from controlling output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_01() As Double
        Get
            Return Me.f_cop_01Field
        End Get
        Set(value As Double)
            Me.f_cop_01Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_01Specified() As Boolean
        Get
            Return Me.f_cop_01FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_01FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_02() As Double
        Get
            Return Me.f_cop_02Field
        End Get
        Set(value As Double)
            Me.f_cop_02Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_02Specified() As Boolean
        Get
            Return Me.f_cop_02FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_02FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_03() As Double
        Get
            Return Me.f_cop_03Field
        End Get
        Set(value As Double)
            Me.f_cop_03Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_03Specified() As Boolean
        Get
            Return Me.f_cop_03FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_03FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_04() As Double
        Get
            Return Me.f_cop_04Field
        End Get
        Set(value As Double)
            Me.f_cop_04Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_04Specified() As Boolean
        Get
            Return Me.f_cop_04FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_04FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_05() As Double
        Get
            Return Me.f_cop_05Field
        End Get
        Set(value As Double)
            Me.f_cop_05Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_05Specified() As Boolean
        Get
            Return Me.f_cop_05FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_05FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_06() As Double
        Get
            Return Me.f_cop_06Field
        End Get
        Set(value As Double)
            Me.f_cop_06Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_06Specified() As Boolean
        Get
            Return Me.f_cop_06FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_06FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_07() As Double
        Get
            Return Me.f_cop_07Field
        End Get
        Set(value As Double)
            Me.f_cop_07Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_07Specified() As Boolean
        Get
            Return Me.f_cop_07FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_07FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_08() As Double
        Get
            Return Me.f_cop_08Field
        End Get
        Set(value As Double)
            Me.f_cop_08Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_08Specified() As Boolean
        Get
            Return Me.f_cop_08FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_08FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_09() As Double
        Get
            Return Me.f_cop_09Field
        End Get
        Set(value As Double)
            Me.f_cop_09Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_09Specified() As Boolean
        Get
            Return Me.f_cop_09FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_09FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' f_cop_1 closes the f_cop_ series after f_cop_09. It follows the same pattern, needing
    ''' f_cop_1Specified = True to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_cop_1() As Double
        Get
            Return Me.f_cop_1Field
        End Get
        Set(value As Double)
            Me.f_cop_1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_cop_1Specified() As Boolean
        Get
            Return Me.f_cop_1FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_cop_1FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The first f_gue_ member. As with f_cop_, a deserialized document without this attribute
    ''' leaves it at 0.0 with its flag False.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_01() As Double
        Get
            Return Me.f_gue_01Field
        End Get
        Set(value As Double)
            Me.f_gue_01Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_01Specified() As Boolean
        Get
            Return Me.f_gue_01FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_01FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_02() As Double
        Get
            Return Me.f_gue_02Field
        End Get
        Set(value As Double)
            Me.f_gue_02Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_02Specified() As Boolean
        Get
            Return Me.f_gue_02FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_02FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_03() As Double
        Get
            Return Me.f_gue_03Field
        End Get
        Set(value As Double)
            Me.f_gue_03Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_03Specified() As Boolean
        Get
            Return Me.f_gue_03FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_03FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_04() As Double
        Get
            Return Me.f_gue_04Field
        End Get
        Set(value As Double)
            Me.f_gue_04Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_04Specified() As Boolean
        Get
            Return Me.f_gue_04FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_04FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_05() As Double
        Get
            Return Me.f_gue_05Field
        End Get
        Set(value As Double)
            Me.f_gue_05Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_05Specified() As Boolean
        Get
            Return Me.f_gue_05FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_05FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_06() As Double
        Get
            Return Me.f_gue_06Field
        End Get
        Set(value As Double)
            Me.f_gue_06Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_06Specified() As Boolean
        Get
            Return Me.f_gue_06FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_06FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_07() As Double
        Get
            Return Me.f_gue_07Field
        End Get
        Set(value As Double)
            Me.f_gue_07Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_07Specified() As Boolean
        Get
            Return Me.f_gue_07FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_07FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_08() As Double
        Get
            Return Me.f_gue_08Field
        End Get
        Set(value As Double)
            Me.f_gue_08Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_08Specified() As Boolean
        Get
            Return Me.f_gue_08FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_08FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_09() As Double
        Get
            Return Me.f_gue_09Field
        End Get
        Set(value As Double)
            Me.f_gue_09Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_09Specified() As Boolean
        Get
            Return Me.f_gue_09FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_09FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' f_gue_1 closes the f_gue_ series and has its own flag below.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_gue_1() As Double
        Get
            Return Me.f_gue_1Field
        End Get
        Set(value As Double)
            Me.f_gue_1Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_gue_1Specified() As Boolean
        Get
            Return Me.f_gue_1FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_gue_1FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' The first f_aef_ member. Copying values from another object needs both the value and
    ''' f_aef_01Specified copied, or the attribute disappears on output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_01() As Double
        Get
            Return Me.f_aef_01Field
        End Get
        Set(value As Double)
            Me.f_aef_01Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_01Specified() As Boolean
        Get
            Return Me.f_aef_01FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_01FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_02() As Double
        Get
            Return Me.f_aef_02Field
        End Get
        Set(value As Double)
            Me.f_aef_02Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_02Specified() As Boolean
        Get
            Return Me.f_aef_02FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_02FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_03() As Double
        Get
            Return Me.f_aef_03Field
        End Get
        Set(value As Double)
            Me.f_aef_03Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_03Specified() As Boolean
        Get
            Return Me.f_aef_03FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_03FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_04() As Double
        Get
            Return Me.f_aef_04Field
        End Get
        Set(value As Double)
            Me.f_aef_04Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_04Specified() As Boolean
        Get
            Return Me.f_aef_04FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_04FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_05() As Double
        Get
            Return Me.f_aef_05Field
        End Get
        Set(value As Double)
            Me.f_aef_05Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_05Specified() As Boolean
        Get
            Return Me.f_aef_05FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_05FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_06() As Double
        Get
            Return Me.f_aef_06Field
        End Get
        Set(value As Double)
            Me.f_aef_06Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_06Specified() As Boolean
        Get
            Return Me.f_aef_06FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_06FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_07() As Double
        Get
            Return Me.f_aef_07Field
        End Get
        Set(value As Double)
            Me.f_aef_07Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_07Specified() As Boolean
        Get
            Return Me.f_aef_07FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_07FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_08() As Double
        Get
            Return Me.f_aef_08Field
        End Get
        Set(value As Double)
            Me.f_aef_08Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_08Specified() As Boolean
        Get
            Return Me.f_aef_08FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_08FieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_09() As Double
        Get
            Return Me.f_aef_09Field
        End Get
        Set(value As Double)
            Me.f_aef_09Field = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_09Specified() As Boolean
        Get
            Return Me.f_aef_09FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_09FieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' f_aef_1 closes the f_aef_ series. It is written only when f_aef_1Specified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property f_aef_1() As Double
        Get
            Return Me.f_aef_1Field
        End Get
        Set(value As Double)
            Me.f_aef_1Field = value
        End Set
    End Property

    ''' <summary>
    ''' This is the last flag property. Like the others it is XmlIgnore, so it never appears in the
    ''' XML; it only gates the f_aef_1 attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property f_aef_1Specified() As Boolean
        Get
            Return Me.f_aef_1FieldSpecified
        End Get
        Set(value As Boolean)
            Me.f_aef_1FieldSpecified = value
        End Set
    End Property
End Class
End Namespace
