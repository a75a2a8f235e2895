' Defines four XML-serializable data classes, each a kind of generator group derived from
' gruppoGeneratoriType. System.Xml.Serialization.XmlSerializer maps them to and from XML in the
' namespace named by each XmlType attribute. Every property simply reads or writes a private
' backing field. All behaviour therefore comes from the serialization attributes: child objects
' and arrays become elements, and scalars become XML attributes. Most scalar attributes have a
' paired XxxSpecified Boolean marked XmlIgnore, which decides whether the value is written at all.
' Code that fills these objects must set both the value and its flag, and must check each class
' separately, because shared names do not always share a type or a flag.
Option Strict Off
Option Explicit On

#Region "Auto-Generated Classes from XML Schema"

Namespace CENED_2_0

    ''' <summary>
    ''' Serializable marks the type for runtime serializers, DebuggerStepThrough makes the debugger
    ''' step over its one-line accessors, and DesignerCategory("code") keeps the designer from
    ''' opening it. In this class every scalar has a Specified flag, so a new instance writes no XML
    ''' attributes at all until flags are set. Here funzionaInCombinato is an Integer. In
    ''' gruppoGeneratoriScaldaAcquaType and gruppoGeneratoriCombustioneType it is a Boolean, so
    ''' values cannot be copied between them unchanged.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class gruppoGeneratoriCaldaieRendimentiType
        Inherits gruppoGeneratoriType

        ''' <summary>
        ''' Holds a single child object. When it is Nothing, no tubiCircuitoGS element is written.
        ''' When that element is missing on read, the field stays Nothing, so callers must check it
        ''' before use.
        ''' </summary>
        Private tubiCircuitoGSField As tubiCircuitoGSType

        ''' <summary>
        ''' Plain array behind the repeated generatoreCaldaieRendimenti elements. To add a
        ''' generator, build a new or resized array (for example with ReDim Preserve) and assign it
        ''' back through the property.
        ''' </summary>
        Private generatoreCaldaieRendimentiField() As generatoreCaldaieRendimentiType

        ''' <summary>
        ''' Integer in this class. Its flag below starts False, like every Boolean field here, so
        ''' the attribute stays out of the XML until the flag is turned on.
        ''' </summary>
        Private funzionaInCombinatoField As Integer

        ''' <summary>
        ''' Set to True by XmlSerializer when funzionaInCombinato is present in the input. It stays
        ''' False when the attribute is absent, which is the only way to tell "missing" from an
        ''' explicit 0.
        ''' </summary>
        Private funzionaInCombinatoFieldSpecified As Boolean

        Private tipologiaGeneratoreField As Integer

        Private tipologiaGeneratoreFieldSpecified As Boolean

        Private temperaturaLocaleField As Double

        Private temperaturaLocaleFieldSpecified As Boolean

        Private ubicazioneGeneratoreField As Integer

        Private ubicazioneGeneratoreFieldSpecified As Boolean

        Private annoCostruzioneField As Integer

        Private annoCostruzioneFieldSpecified As Boolean

        Private theta_gn_f_desField As Double

        Private theta_gn_f_desFieldSpecified As Boolean

        Private theta_gn_r_desField As Double

        Private theta_gn_r_desFieldSpecified As Boolean

        Private tipologiaBruciatoreField As Integer

        Private tipologiaBruciatoreFieldSpecified As Boolean

        Private rifZonaField As Integer

        Private rifZonaFieldSpecified As Boolean

        Private funzionamentoStagionaleAcsField As Integer

        Private funzionamentoStagionaleAcsFieldSpecified As Boolean

        ''' <summary>
        ''' Has no XML attribute of its own, so it serializes as a child element named after the
        ''' property.
        ''' </summary>
        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set(value As tubiCircuitoGSType)
                Me.tubiCircuitoGSField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElement with an explicit name and no wrapper element. Each array item is written as
        ''' its own sibling generatoreCaldaieRendimenti element, so two items give two consecutive
        ''' elements, and Nothing or an empty array gives none. The getter returns the stored array
        ''' itself, so changing its items changes this object.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("generatoreCaldaieRendimenti")>
        Public Property generatoreCaldaieRendimenti() As generatoreCaldaieRendimentiType()
            Get
                Return Me.generatoreCaldaieRendimentiField
            End Get
            Set(value As generatoreCaldaieRendimentiType())
                Me.generatoreCaldaieRendimentiField = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when funzionaInCombinatoSpecified is True. For example, value 1 with the
        ''' flag False produces no attribute, while the same value with the flag True produces
        ''' funzionaInCombinato="1".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionaInCombinato() As Integer
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set(value As Integer)
                Me.funzionaInCombinatoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it through the
        ''' Specified name suffix: it checks the flag before writing funzionaInCombinato and sets it
        ''' to True when it reads that attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The Integer is written as plain text. On read, a non-numeric attribute value makes
        ''' XmlSerializer throw instead of leaving the default in place.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaGeneratore() As Integer
            Get
                Return Me.tipologiaGeneratoreField
            End Get
            Set(value As Integer)
                Me.tipologiaGeneratoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipologiaGeneratoreSpecified() As Boolean
            Get
                Return Me.tipologiaGeneratoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipologiaGeneratoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Doubles are written and parsed in the invariant XML number format. So 18.5 becomes
        ''' "18.5" whatever the machine culture is, and "18,5" in a file fails to load.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property temperaturaLocale() As Double
            Get
                Return Me.temperaturaLocaleField
            End Get
            Set(value As Double)
                Me.temperaturaLocaleField = value
            End Set
        End Property

        ''' <summary>
        ''' If a file lacks temperaturaLocale, the value remains 0 and this flag stays False. Code
        ''' reading the object should test the flag before trusting a 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property temperaturaLocaleSpecified() As Boolean
            Get
                Return Me.temperaturaLocaleFieldSpecified
            End Get
            Set(value As Boolean)
                Me.temperaturaLocaleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ubicazioneGeneratore() As Integer
            Get
                Return Me.ubicazioneGeneratoreField
            End Get
            Set(value As Integer)
                Me.ubicazioneGeneratoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ubicazioneGeneratoreSpecified() As Boolean
            Get
                Return Me.ubicazioneGeneratoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ubicazioneGeneratoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' gruppoGeneratoriCombustioneType has no annoCostruzione member but has annoInstallazione,
        ''' so code that handles both classes needs separate assignments for these.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property annoCostruzione() As Integer
            Get
                Return Me.annoCostruzioneField
            End Get
            Set(value As Integer)
                Me.annoCostruzioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property annoCostruzioneSpecified() As Boolean
            Get
                Return Me.annoCostruzioneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.annoCostruzioneFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Double with its own flag. The theta_gn_f_des and theta_gn_r_des pair appears with the
        ''' same types and flags in gruppoGeneratoriBiomassaType and gruppoGeneratoriCombustioneType
        ''' too, so the same setting pattern works in all three.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set(value As Double)
                Me.theta_gn_f_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Independent of theta_gn_f_des: either can be emitted without the other, since each has
        ''' its own flag and nothing here compares them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set(value As Double)
                Me.theta_gn_r_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Named tipologiaBruciatore here, as in the biomass and combustion classes.
        ''' gruppoGeneratoriScaldaAcquaType calls it tipoBruciatore, and that name is also what
        ''' appears in its XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaBruciatore() As Integer
            Get
                Return Me.tipologiaBruciatoreField
            End Get
            Set(value As Integer)
                Me.tipologiaBruciatoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipologiaBruciatoreSpecified() As Boolean
            Get
                Return Me.tipologiaBruciatoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipologiaBruciatoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Accepted as any Integer, including 0 or negatives. Nothing in this class range-checks it
        ''' or links it to another object.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rifZona() As Integer
            Get
                Return Me.rifZonaField
            End Get
            Set(value As Integer)
                Me.rifZonaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rifZonaSpecified() As Boolean
            Get
                Return Me.rifZonaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rifZonaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' funzionamentoStagionaleAcs is the only scalar that all four classes share with the same
        ''' Integer type and a Specified flag, so it can be copied across them directly, together
        ''' with its flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set(value As Integer)
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property

        ''' <summary>
        ''' Leaving this False while setting funzionamentoStagionaleAcs silently drops the value
        ''' from the serialized output. No exception signals it.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike gruppoGeneratoriCaldaieRendimentiType, five attributes here have no Specified
    ''' partner: potenza12831, ubicazioneGeneratore, altezzaCamino, tipologiaBruciatore and
    ''' tipologiaGeneratore. XmlSerializer always writes these, so a fresh instance already emits
    ''' potenza12831="false" and altezzaCamino="0". The other scalars follow the optional flag
    ''' pattern.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class gruppoGeneratoriBiomassaType
        Inherits gruppoGeneratoriType

        ''' <summary>
        ''' Same single-child rule as in the other classes: Nothing means no element is written, and
        ''' a missing element leaves this field as Nothing after reading.
        ''' </summary>
        Private tubiCircuitoGSField As tubiCircuitoGSType

        ''' <summary>
        ''' The array elements are named generatoreBiomassa. Their item type differs from the arrays
        ''' in the other classes, so generator lists cannot be shared between group types.
        ''' </summary>
        Private generatoreBiomassaField() As generatoreBiomassaType

        Private funzionaInCombinatoField As Integer

        Private funzionaInCombinatoFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean with no flag, so it is always written. phi_h_gn_12831 next to it does have a
        ''' flag, so potenza12831 can be true while phi_h_gn_12831 is omitted. Nothing here ties the
        ''' two together.
        ''' </summary>
        Private potenza12831Field As Boolean

        Private phi_h_gn_12831Field As Double

        Private phi_h_gn_12831FieldSpecified As Boolean

        Private ubicazioneGeneratoreField As Integer

        ''' <summary>
        ''' Has no flag here, whereas gruppoGeneratoriCombustioneType pairs altezzaCamino with one.
        ''' When copying to that class, set altezzaCaminoSpecified as well, or the value is lost on
        ''' output.
        ''' </summary>
        Private altezzaCaminoField As Integer

        Private tipologiaBruciatoreField As Integer

        Private chiusuraAriaComburenteField As Integer

        Private chiusuraAriaComburenteFieldSpecified As Boolean

        Private theta_gn_f_desField As Double

        Private theta_gn_f_desFieldSpecified As Boolean

        Private theta_gn_r_desField As Double

        Private theta_gn_r_desFieldSpecified As Boolean

        ''' <summary>
        ''' A Boolean that still has a flag. With the flag False nothing is written; with it True,
        ''' False is written as "false". The XML therefore has three states: absent, false and true.
        ''' </summary>
        Private ventilatorePresenteField As Boolean

        Private ventilatorePresenteFieldSpecified As Boolean

        Private tipologiaGeneratoreField As Integer

        Private tipoGeneratoreCombustioneField As Integer

        Private tipoGeneratoreCombustioneFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double. Special values are written in their XML forms, so Double.NaN appears as
        ''' "NaN" and positive infinity as "INF".
        ''' </summary>
        Private volumeAccumuloField As Double

        Private volumeAccumuloFieldSpecified As Boolean

        Private compresenzaTerminaliField As Integer

        Private compresenzaTerminaliFieldSpecified As Boolean

        Private rifZonaField As Integer

        Private rifZonaFieldSpecified As Boolean

        Private funzionamentoStagionaleAcsField As Integer

        Private funzionamentoStagionaleAcsFieldSpecified As Boolean

        ''' <summary>
        ''' Same unnamed child element as in the other group classes. The element name follows the
        ''' property name.
        ''' </summary>
        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set(value As tubiCircuitoGSType)
                Me.tubiCircuitoGSField = value
            End Set
        End Property

        ''' <summary>
        ''' Same repeated-element layout as the other generator arrays, here named
        ''' generatoreBiomassa. The getter hands out the live array, not a copy.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("generatoreBiomassa")>
        Public Property generatoreBiomassa() As generatoreBiomassaType()
            Get
                Return Me.generatoreBiomassaField
            End Get
            Set(value As generatoreBiomassaType())
                Me.generatoreBiomassaField = value
            End Set
        End Property

        ''' <summary>
        ''' An Integer here, as in gruppoGeneratoriCaldaieRendimentiType. An attribute value like
        ''' "true", which loads into gruppoGeneratoriCombustioneType, fails to parse into this
        ''' class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionaInCombinato() As Integer
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set(value As Integer)
                Me.funzionaInCombinatoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized. A new object writes potenza12831="false", and on read a missing
        ''' attribute simply leaves False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property potenza12831() As Boolean
            Get
                Return Me.potenza12831Field
            End Get
            Set(value As Boolean)
                Me.potenza12831Field = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when phi_h_gn_12831Specified is True. Setting this to 24.0 alone leaves the
        ''' XML without it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_h_gn_12831() As Double
            Get
                Return Me.phi_h_gn_12831Field
            End Get
            Set(value As Double)
                Me.phi_h_gn_12831Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_h_gn_12831Specified() As Boolean
            Get
                Return Me.phi_h_gn_12831FieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_h_gn_12831FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No flag in this class, so 0 is written as ubicazioneGeneratore="0" rather than being
        ''' omitted, unlike the other three classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ubicazioneGeneratore() As Integer
            Get
                Return Me.ubicazioneGeneratoreField
            End Get
            Set(value As Integer)
                Me.ubicazioneGeneratoreField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written as an Integer. A missing attribute on read leaves 0, with no way to tell
        ''' it was absent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property altezzaCamino() As Integer
            Get
                Return Me.altezzaCaminoField
            End Get
            Set(value As Integer)
                Me.altezzaCaminoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaBruciatore() As Integer
            Get
                Return Me.tipologiaBruciatoreField
            End Get
            Set(value As Integer)
                Me.tipologiaBruciatoreField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Integer: it appears in the XML only while chiusuraAriaComburenteSpecified is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property chiusuraAriaComburente() As Integer
            Get
                Return Me.chiusuraAriaComburenteField
            End Get
            Set(value As Integer)
                Me.chiusuraAriaComburenteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chiusuraAriaComburenteSpecified() As Boolean
            Get
                Return Me.chiusuraAriaComburenteFieldSpecified
            End Get
            Set(value As Boolean)
                Me.chiusuraAriaComburenteFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set(value As Double)
                Me.theta_gn_f_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set(value As Double)
                Me.theta_gn_r_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as "true" or "false" only when ventilatorePresenteSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ventilatorePresente() As Boolean
            Get
                Return Me.ventilatorePresenteField
            End Get
            Set(value As Boolean)
                Me.ventilatorePresenteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ventilatorePresenteSpecified() As Boolean
            Get
                Return Me.ventilatorePresenteFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ventilatorePresenteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No flag in this class, unlike gruppoGeneratoriCaldaieRendimentiType, so an unset value
        ''' is emitted as tipologiaGeneratore="0".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaGeneratore() As Integer
            Get
                Return Me.tipologiaGeneratoreField
            End Get
            Set(value As Integer)
                Me.tipologiaGeneratoreField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional here through its flag, but always written in gruppoGeneratoriCombustioneType,
        ''' which has no flag for it. The two classes treat an unset value differently.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipoGeneratoreCombustione() As Integer
            Get
                Return Me.tipoGeneratoreCombustioneField
            End Get
            Set(value As Integer)
                Me.tipoGeneratoreCombustioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipoGeneratoreCombustioneSpecified() As Boolean
            Get
                Return Me.tipoGeneratoreCombustioneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipoGeneratoreCombustioneFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Double written in invariant format once volumeAccumuloSpecified is True. For example,
        ''' 300 becomes "300".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property volumeAccumulo() As Double
            Get
                Return Me.volumeAccumuloField
            End Get
            Set(value As Double)
                Me.volumeAccumuloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property volumeAccumuloSpecified() As Boolean
            Get
                Return Me.volumeAccumuloFieldSpecified
            End Get
            Set(value As Boolean)
                Me.volumeAccumuloFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Integer attribute. Its flag must be set alongside it, like the other flagged
        ''' members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property compresenzaTerminali() As Integer
            Get
                Return Me.compresenzaTerminaliField
            End Get
            Set(value As Integer)
                Me.compresenzaTerminaliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property compresenzaTerminaliSpecified() As Boolean
            Get
                Return Me.compresenzaTerminaliFieldSpecified
            End Get
            Set(value As Boolean)
                Me.compresenzaTerminaliFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same optional Integer as rifZona in the other classes. Nothing checks its range.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rifZona() As Integer
            Get
                Return Me.rifZonaField
            End Get
            Set(value As Integer)
                Me.rifZonaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rifZonaSpecified() As Boolean
            Get
                Return Me.rifZonaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rifZonaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Shares type and flag with the same member in the other three group classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set(value As Integer)
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one generatoreScaldaAcqua child instead of an array, and funzionaInCombinato is a
    ''' Boolean here. There are no theta or combustion attributes. tipologiaScaldaAcqua,
    ''' ubicazioneScaldaAcqua and modalitaFunzionamento have no flags and are always written.
    ''' efficienzaScaldaAcqua, tipoBruciatore, rifZona, funzionamentoStagionaleAcs and
    ''' funzionaInCombinato are optional through their flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class gruppoGeneratoriScaldaAcquaType
        Inherits gruppoGeneratoriType

        Private tubiCircuitoGSField As tubiCircuitoGSType

        ''' <summary>
        ''' A single reference, not an array. The XML for this class carries one element at most,
        ''' and Nothing writes none.
        ''' </summary>
        Private generatoreScaldaAcquaField As generatoreScaldaAcquaType

        ''' <summary>
        ''' Boolean in this class, unlike the Integer used by the caldaie and biomass groups.
        ''' </summary>
        Private funzionaInCombinatoField As Boolean

        Private funzionaInCombinatoFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double. The value reaches the XML only when efficienzaScaldaAcquaFieldSpecified
        ''' is True.
        ''' </summary>
        Private efficienzaScaldaAcquaField As Double

        Private efficienzaScaldaAcquaFieldSpecified As Boolean

        ''' <summary>
        ''' Has no flag, so this Integer is always emitted, as 0 if never set.
        ''' </summary>
        Private tipologiaScaldaAcquaField As Integer

        Private ubicazioneScaldaAcquaField As Integer

        ''' <summary>
        ''' The only bruciatore attribute named tipoBruciatore. The XML attribute takes this name
        ''' too.
        ''' </summary>
        Private tipoBruciatoreField As Integer

        Private tipoBruciatoreFieldSpecified As Boolean

        ''' <summary>
        ''' Always-written Integer without a flag.
        ''' </summary>
        Private modalitaFunzionamentoField As Integer

        Private rifZonaField As Integer

        Private rifZonaFieldSpecified As Boolean

        Private funzionamentoStagionaleAcsField As Integer

        Private funzionamentoStagionaleAcsFieldSpecified As Boolean

        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set(value As tubiCircuitoGSType)
                Me.tubiCircuitoGSField = value
            End Set
        End Property

        ''' <summary>
        ''' With no XmlElement attribute, the element name is taken from the property,
        ''' generatoreScaldaAcqua.
        ''' </summary>
        Public Property generatoreScaldaAcqua() As generatoreScaldaAcquaType
            Get
                Return Me.generatoreScaldaAcquaField
            End Get
            Set(value As generatoreScaldaAcquaType)
                Me.generatoreScaldaAcquaField = value
            End Set
        End Property

        ''' <summary>
        ''' Written as "true" or "false" when its flag is set. Reading accepts the xs:boolean forms,
        ''' so "1" and "0" also load as True and False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionaInCombinato() As Boolean
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Double parsed and written in invariant format. An attribute like "0,92" fails on read.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property efficienzaScaldaAcqua() As Double
            Get
                Return Me.efficienzaScaldaAcquaField
            End Get
            Set(value As Double)
                Me.efficienzaScaldaAcquaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property efficienzaScaldaAcquaSpecified() As Boolean
            Get
                Return Me.efficienzaScaldaAcquaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.efficienzaScaldaAcquaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized, even when never assigned, because there is no
        ''' tipologiaScaldaAcquaSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaScaldaAcqua() As Integer
            Get
                Return Me.tipologiaScaldaAcquaField
            End Get
            Set(value As Integer)
                Me.tipologiaScaldaAcquaField = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized, with 0 as the unset value, since no flag exists.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ubicazioneScaldaAcqua() As Integer
            Get
                Return Me.ubicazioneScaldaAcquaField
            End Get
            Set(value As Integer)
                Me.ubicazioneScaldaAcquaField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional through tipoBruciatoreSpecified. The attribute name differs from
        ''' tipologiaBruciatore in the other classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipoBruciatore() As Integer
            Get
                Return Me.tipoBruciatoreField
            End Get
            Set(value As Integer)
                Me.tipoBruciatoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipoBruciatoreSpecified() As Boolean
            Get
                Return Me.tipoBruciatoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipoBruciatoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized. No flag lets it be omitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property modalitaFunzionamento() As Integer
            Get
                Return Me.modalitaFunzionamentoField
            End Get
            Set(value As Integer)
                Me.modalitaFunzionamentoField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Integer, written only when rifZonaSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rifZona() As Integer
            Get
                Return Me.rifZonaField
            End Get
            Set(value As Integer)
                Me.rifZonaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rifZonaSpecified() As Boolean
            Get
                Return Me.rifZonaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rifZonaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same optional Integer as in the other groups.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set(value As Integer)
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Differs from the other groups: there is no rifZona member, and it adds theta_gn_fumi_des and
    ''' accumuloEsterno. It uses annoInstallazione instead of annoCostruzione, and
    ''' funzionaInCombinato is a Boolean. Only tipoGeneratoreCombustione and potenza12831 lack
    ''' Specified flags, so they are the only attributes written on a fresh instance.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class gruppoGeneratoriCombustioneType
        Inherits gruppoGeneratoriType

        Private tubiCircuitoGSField As tubiCircuitoGSType

        ''' <summary>
        ''' Array behind the repeated generatoreCombustione elements. Replace it as a whole to
        ''' change how many generators there are.
        ''' </summary>
        Private generatoreCombustioneField() As generatoreCombustioneType

        Private funzionaInCombinatoField As Boolean

        Private funzionaInCombinatoFieldSpecified As Boolean

        ''' <summary>
        ''' Always written, because this class gives it no flag. Unset, it appears as
        ''' tipoGeneratoreCombustione="0".
        ''' </summary>
        Private tipoGeneratoreCombustioneField As Integer

        Private potenza12831Field As Boolean

        Private phi_h_gn_12831Field As Double

        Private phi_h_gn_12831FieldSpecified As Boolean

        ''' <summary>
        ''' Optional Integer with a flag. gruppoGeneratoriCaldaieRendimentiType has no member of
        ''' this name.
        ''' </summary>
        Private annoInstallazioneField As Integer

        Private annoInstallazioneFieldSpecified As Boolean

        Private ubicazioneGeneratoreField As Integer

        Private ubicazioneGeneratoreFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean with a flag, allowing the XML to be absent, false or true.
        ''' </summary>
        Private accumuloEsternoField As Boolean

        Private accumuloEsternoFieldSpecified As Boolean

        ''' <summary>
        ''' Has a flag here, unlike in gruppoGeneratoriBiomassaType, so an unset altezzaCamino is
        ''' omitted instead of written as 0.
        ''' </summary>
        Private altezzaCaminoField As Integer

        Private altezzaCaminoFieldSpecified As Boolean

        Private tipologiaBruciatoreField As Integer

        Private tipologiaBruciatoreFieldSpecified As Boolean

        Private chiusuraAriaComburenteField As Integer

        Private chiusuraAriaComburenteFieldSpecified As Boolean

        Private theta_gn_f_desField As Double

        Private theta_gn_f_desFieldSpecified As Boolean

        Private theta_gn_r_desField As Double

        Private theta_gn_r_desFieldSpecified As Boolean

        ''' <summary>
        ''' Only this class carries theta_gn_fumi_des. It is optional, like the other theta
        ''' attributes.
        ''' </summary>
        Private theta_gn_fumi_desField As Double

        Private theta_gn_fumi_desFieldSpecified As Boolean

        Private funzionamentoStagionaleAcsField As Integer

        Private funzionamentoStagionaleAcsFieldSpecified As Boolean

        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set(value As tubiCircuitoGSType)
                Me.tubiCircuitoGSField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array item becomes a sibling generatoreCombustione element, and a Nothing array
        ''' writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("generatoreCombustione")>
        Public Property generatoreCombustione() As generatoreCombustioneType()
            Get
                Return Me.generatoreCombustioneField
            End Get
            Set(value As generatoreCombustioneType())
                Me.generatoreCombustioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean attribute written as "true" or "false" when its flag is set. "1" and "0" are
        ''' also accepted on read.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionaInCombinato() As Boolean
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' No Specified partner, so XmlSerializer emits it on every write.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipoGeneratoreCombustione() As Integer
            Get
                Return Me.tipoGeneratoreCombustioneField
            End Get
            Set(value As Integer)
                Me.tipoGeneratoreCombustioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Always emitted; a new object writes potenza12831="false".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property potenza12831() As Boolean
            Get
                Return Me.potenza12831Field
            End Get
            Set(value As Boolean)
                Me.potenza12831Field = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Double. Setting a value without phi_h_gn_12831Specified leaves it out of the
        ''' XML.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_h_gn_12831() As Double
            Get
                Return Me.phi_h_gn_12831Field
            End Get
            Set(value As Double)
                Me.phi_h_gn_12831Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_h_gn_12831Specified() As Boolean
            Get
                Return Me.phi_h_gn_12831FieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_h_gn_12831FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only when annoInstallazioneSpecified is True. A missing attribute leaves 0 and
        ''' the flag False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property annoInstallazione() As Integer
            Get
                Return Me.annoInstallazioneField
            End Get
            Set(value As Integer)
                Me.annoInstallazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property annoInstallazioneSpecified() As Boolean
            Get
                Return Me.annoInstallazioneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.annoInstallazioneFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional here, as in gruppoGeneratoriCaldaieRendimentiType, but always written in
        ''' gruppoGeneratoriBiomassaType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ubicazioneGeneratore() As Integer
            Get
                Return Me.ubicazioneGeneratoreField
            End Get
            Set(value As Integer)
                Me.ubicazioneGeneratoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ubicazioneGeneratoreSpecified() As Boolean
            Get
                Return Me.ubicazioneGeneratoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ubicazioneGeneratoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Boolean serialized only when accumuloEsternoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property accumuloEsterno() As Boolean
            Get
                Return Me.accumuloEsternoField
            End Get
            Set(value As Boolean)
                Me.accumuloEsternoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property accumuloEsternoSpecified() As Boolean
            Get
                Return Me.accumuloEsternoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.accumuloEsternoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while altezzaCaminoSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property altezzaCamino() As Integer
            Get
                Return Me.altezzaCaminoField
            End Get
            Set(value As Integer)
                Me.altezzaCaminoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property altezzaCaminoSpecified() As Boolean
            Get
                Return Me.altezzaCaminoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.altezzaCaminoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Integer. The name matches the caldaie and biomass classes, not
        ''' gruppoGeneratoriScaldaAcquaType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaBruciatore() As Integer
            Get
                Return Me.tipologiaBruciatoreField
            End Get
            Set(value As Integer)
                Me.tipologiaBruciatoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property tipologiaBruciatoreSpecified() As Boolean
            Get
                Return Me.tipologiaBruciatoreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipologiaBruciatoreFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Optional Integer, paired with chiusuraAriaComburenteSpecified as in
        ''' gruppoGeneratoriBiomassaType.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property chiusuraAriaComburente() As Integer
            Get
                Return Me.chiusuraAriaComburenteField
            End Get
            Set(value As Integer)
                Me.chiusuraAriaComburenteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property chiusuraAriaComburenteSpecified() As Boolean
            Get
                Return Me.chiusuraAriaComburenteFieldSpecified
            End Get
            Set(value As Boolean)
                Me.chiusuraAriaComburenteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written in invariant format when theta_gn_f_desSpecified is True. For example, 70.5
        ''' becomes "70.5".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set(value As Double)
                Me.theta_gn_f_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set(value As Double)
                Me.theta_gn_r_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Double attribute found only in this class. Its flag below controls whether it is
        ''' emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_fumi_des() As Double
            Get
                Return Me.theta_gn_fumi_desField
            End Get
            Set(value As Double)
                Me.theta_gn_fumi_desField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_fumi_desSpecified() As Boolean
            Get
                Return Me.theta_gn_fumi_desFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_fumi_desFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Shares its Integer type and flag with the other three classes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set(value As Integer)
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property

        ''' <summary>
        ''' Must be True for funzionamentoStagionaleAcs to appear in the output. XmlSerializer sets
        ''' it when the attribute is read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace

#End Region
