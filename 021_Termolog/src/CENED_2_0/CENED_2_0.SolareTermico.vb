' Holds input values as plain properties that XmlSerializer reads from and writes to XML
' attributes and child elements in one schema namespace. Nothing here computes a value, so every
' rule comes from how the serializer treats the attributes. Each optional value-type attribute is
' paired with an ignored ...Specified Boolean that decides whether it is written and records
' whether it was read. The two MustInherit bases list their derived types with XmlInclude, so a
' slot typed as a base can hold any of them, marked by xsi:type. gruppoGeneratoriAriaCaldaType
' nests one generatoreAriaCaldaType as a child element.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Xml


Namespace CENED_2_0

    ''' <summary>
    ''' The XmlType namespace places this type and its xsi:type name in the schema namespace. An
    ''' element read from any other namespace will not bind to this class, so the namespace must
    ''' match the incoming documents exactly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class solareTermicoType

        ''' <summary>
        ''' id has no Specified companion, so the serializer always writes it. An instance whose id
        ''' was never set still serializes id="0", and a document that lacks the attribute reads
        ''' back as 0 with no way to tell the two cases apart.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Like id, rifIrraggiamento is always emitted. It stays 0 when the attribute is absent on
        ''' reading, so 0 cannot mean "not given" for this value.
        ''' </summary>
        Private rifIrraggiamentoField As Integer

        Private rifOmbreField As Integer

        ''' <summary>
        ''' This flag is the second half of the rifOmbre pair. The serializer writes rifOmbre only
        ''' while this is True, and it sets this to True whenever the attribute is read. An instance
        ''' built in code keeps it False until a caller sets it.
        ''' </summary>
        Private rifOmbreFieldSpecified As Boolean

        ''' <summary>
        ''' area_p is always written because it has no Specified flag. A value of 12.5 serializes as
        ''' area_p="12.5" in the invariant XML number format, whatever the thread culture is.
        ''' </summary>
        Private area_pField As Double

        ''' <summary>
        ''' A Boolean attribute is written as the lowercase text "true" or "false". Because there is
        ''' no Specified flag, an unset instance still emits generatoreIntegrativo="false".
        ''' </summary>
        Private generatoreIntegrativoField As Boolean

        ''' <summary>
        ''' modalitaIntegrazione is optional through its Specified flag. An integer set to 3 with
        ''' the flag still False produces no attribute at all.
        ''' </summary>
        Private modalitaIntegrazioneField As Integer

        Private modalitaIntegrazioneFieldSpecified As Boolean

        Private tipologiaCollettoreField As Integer

        ''' <summary>
        ''' eta0 and the collector coefficients that follow (a1, a2, IAM) are each optional doubles
        ''' with their own flag. Any one of them can be present while the others are absent.
        ''' </summary>
        Private eta0Field As Double

        Private eta0FieldSpecified As Boolean

        Private a1Field As Double

        Private a1FieldSpecified As Boolean

        Private a2Field As Double

        Private a2FieldSpecified As Boolean

        Private iAMField As Double

        Private iAMFieldSpecified As Boolean

        Private u_st_hxField As Double

        Private u_st_hxFieldSpecified As Boolean

        Private eta_loopField As Double

        Private eta_loopFieldSpecified As Boolean

        Private gradoIsolamentoTubazioniField As Integer

        Private gradoIsolamentoTubazioniFieldSpecified As Boolean

        Private w_stg_cf_puntoField As Double

        Private w_stg_cf_puntoFieldSpecified As Boolean

        Private betaField As Double

        Private betaFieldSpecified As Boolean

        Private gammaField As Double

        Private gammaFieldSpecified As Boolean

        Private v_nomField As Double

        Private v_nomFieldSpecified As Boolean

        Private v_buField As Double

        Private v_buFieldSpecified As Boolean

        ''' <summary>
        ''' A reference-type attribute needs no Specified flag. The serializer omits the attribute
        ''' when the string is Nothing and writes it, even if empty, when it is not Nothing.
        ''' </summary>
        Private nomeField As String

        Private codiceImpiantoField As String

        ''' <summary>
        ''' XmlAttribute makes each property an attribute named after the property itself. Renaming
        ''' a property therefore changes the XML name and breaks reading of existing documents.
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
        Public Property rifIrraggiamento() As Integer
            Get
                Return Me.rifIrraggiamentoField
            End Get
            Set(value As Integer)
                Me.rifIrraggiamentoField = value
            End Set
        End Property

        ''' <summary>
        ''' Trace: with rifOmbre = 4 and rifOmbreSpecified = False, the output has no rifOmbre
        ''' attribute, and reading it back gives rifOmbre = 0. Setting rifOmbreSpecified = True
        ''' makes the output carry rifOmbre="4", and the value survives the round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rifOmbre() As Integer
            Get
                Return Me.rifOmbreField
            End Get
            Set(value As Integer)
                Me.rifOmbreField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. Without it, the serializer would try to
        ''' emit rifOmbreSpecified as an element of its own.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rifOmbreSpecified() As Boolean
            Get
                Return Me.rifOmbreFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rifOmbreFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property area_p() As Double
            Get
                Return Me.area_pField
            End Get
            Set(value As Double)
                Me.area_pField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property generatoreIntegrativo() As Boolean
            Get
                Return Me.generatoreIntegrativoField
            End Get
            Set(value As Boolean)
                Me.generatoreIntegrativoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property modalitaIntegrazione() As Integer
            Get
                Return Me.modalitaIntegrazioneField
            End Get
            Set(value As Integer)
                Me.modalitaIntegrazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modalitaIntegrazioneSpecified() As Boolean
            Get
                Return Me.modalitaIntegrazioneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.modalitaIntegrazioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipologiaCollettore() As Integer
            Get
                Return Me.tipologiaCollettoreField
            End Get
            Set(value As Integer)
                Me.tipologiaCollettoreField = value
            End Set
        End Property

        ''' <summary>
        ''' On reading, a document without eta0 leaves eta0 = 0.0 and eta0Specified = False. Callers
        ''' must test the flag before treating 0 as a real efficiency value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eta0() As Double
            Get
                Return Me.eta0Field
            End Get
            Set(value As Double)
                Me.eta0Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eta0Specified() As Boolean
            Get
                Return Me.eta0FieldSpecified
            End Get
            Set(value As Boolean)
                Me.eta0FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property a1() As Double
            Get
                Return Me.a1Field
            End Get
            Set(value As Double)
                Me.a1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property a1Specified() As Boolean
            Get
                Return Me.a1FieldSpecified
            End Get
            Set(value As Boolean)
                Me.a1FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property a2() As Double
            Get
                Return Me.a2Field
            End Get
            Set(value As Double)
                Me.a2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property a2Specified() As Boolean
            Get
                Return Me.a2FieldSpecified
            End Get
            Set(value As Boolean)
                Me.a2FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The attribute name comes from the property, so it is written as "IAM" and not as the
        ''' lowercase spelling of the field. XML names are case-sensitive, so an incoming attribute
        ''' spelled "iAM" would be ignored.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property IAM() As Double
            Get
                Return Me.iAMField
            End Get
            Set(value As Double)
                Me.iAMField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property IAMSpecified() As Boolean
            Get
                Return Me.iAMFieldSpecified
            End Get
            Set(value As Boolean)
                Me.iAMFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' u_st_hx and eta_loop follow the same optional pattern. A document may carry either one,
        ''' both, or neither, and each Specified flag reports which of them was present.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property u_st_hx() As Double
            Get
                Return Me.u_st_hxField
            End Get
            Set(value As Double)
                Me.u_st_hxField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property u_st_hxSpecified() As Boolean
            Get
                Return Me.u_st_hxFieldSpecified
            End Get
            Set(value As Boolean)
                Me.u_st_hxFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eta_loop() As Double
            Get
                Return Me.eta_loopField
            End Get
            Set(value As Double)
                Me.eta_loopField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eta_loopSpecified() As Boolean
            Get
                Return Me.eta_loopFieldSpecified
            End Get
            Set(value As Boolean)
                Me.eta_loopFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' An integer attribute whose text is not a valid xs:int, such as "2.5", makes
        ''' deserialization of the whole document fail rather than being skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property gradoIsolamentoTubazioni() As Integer
            Get
                Return Me.gradoIsolamentoTubazioniField
            End Get
            Set(value As Integer)
                Me.gradoIsolamentoTubazioniField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property gradoIsolamentoTubazioniSpecified() As Boolean
            Get
                Return Me.gradoIsolamentoTubazioniFieldSpecified
            End Get
            Set(value As Boolean)
                Me.gradoIsolamentoTubazioniFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' w_stg_cf_punto is optional. When its flag is False the stored double is never written,
        ''' so a value set without also setting the flag is lost on save.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property w_stg_cf_punto() As Double
            Get
                Return Me.w_stg_cf_puntoField
            End Get
            Set(value As Double)
                Me.w_stg_cf_puntoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property w_stg_cf_puntoSpecified() As Boolean
            Get
                Return Me.w_stg_cf_puntoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.w_stg_cf_puntoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' beta and gamma are separate optional doubles. Setting one flag has no effect on the
        ''' other, so each is written only when its own flag is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property beta() As Double
            Get
                Return Me.betaField
            End Get
            Set(value As Double)
                Me.betaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property betaSpecified() As Boolean
            Get
                Return Me.betaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.betaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property gamma() As Double
            Get
                Return Me.gammaField
            End Get
            Set(value As Double)
                Me.gammaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property gammaSpecified() As Boolean
            Get
                Return Me.gammaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.gammaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' v_nom and v_bu are independent optional attributes. No code here relates the two values
        ''' or checks their range.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property v_nom() As Double
            Get
                Return Me.v_nomField
            End Get
            Set(value As Double)
                Me.v_nomField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property v_nomSpecified() As Boolean
            Get
                Return Me.v_nomFieldSpecified
            End Get
            Set(value As Boolean)
                Me.v_nomFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property v_bu() As Double
            Get
                Return Me.v_buField
            End Get
            Set(value As Double)
                Me.v_buField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property v_buSpecified() As Boolean
            Get
                Return Me.v_buFieldSpecified
            End Get
            Set(value As Boolean)
                Me.v_buFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' nome and codiceImpianto are both optional strings that are omitted when Nothing. Unlike
        ''' the numeric attributes, they need no Specified flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                Me.nomeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property codiceImpianto() As String
            Get
                Return Me.codiceImpiantoField
            End Get
            Set(value As String)
                Me.codiceImpiantoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' XmlInclude registers each listed derived type with the serializer. When a property typed as
    ''' gruppoGeneratoriType holds one of them, the output carries xsi:type naming the subclass.
    ''' Serializing an unlisted subclass through this base fails.
    ''' </summary>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriAriaCaldaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoRetiTeleriscaldamentoType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoCogeneratoriType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriEffettoJouleType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoPompeFreddoType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoPompeCaloreType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriCaldaiePerditeType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriCaldaieRendimentiType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriBiomassaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriScaldaAcquaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoGeneratoriCombustioneType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(gruppoSolareTermicoType))>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public MustInherit Class gruppoGeneratoriType

        ''' <summary>
        ''' The base members id, tipoVettoreEnergetico, priorita and nome are inherited by every
        ''' group subclass and written as attributes on the same element as the subclass's own
        ''' members.
        ''' </summary>
        Private idField As Integer

        Private tipoVettoreEnergeticoField As Integer

        ''' <summary>
        ''' generatoriInCascata uses a Specified flag so that an absent attribute is not mistaken
        ''' for false. On reading, absent gives False/False and "false" gives False/True.
        ''' </summary>
        Private generatoriInCascataField As Boolean

        Private generatoriInCascataFieldSpecified As Boolean

        ''' <summary>
        ''' modalitaFiamma and modalitaCascata are each optional on their own. Neither is tied by
        ''' code to the value of generatoriInCascata.
        ''' </summary>
        Private modalitaFiammaField As Integer

        Private modalitaFiammaFieldSpecified As Boolean

        Private modalitaCascataField As Integer

        Private modalitaCascataFieldSpecified As Boolean

        ''' <summary>
        ''' priorita has no Specified flag, so it is always written and defaults to 0 when the
        ''' attribute is missing.
        ''' </summary>
        Private prioritaField As Integer

        Private nomeField As String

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
        Public Property tipoVettoreEnergetico() As Integer
            Get
                Return Me.tipoVettoreEnergeticoField
            End Get
            Set(value As Integer)
                Me.tipoVettoreEnergeticoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property generatoriInCascata() As Boolean
            Get
                Return Me.generatoriInCascataField
            End Get
            Set(value As Boolean)
                Me.generatoriInCascataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property generatoriInCascataSpecified() As Boolean
            Get
                Return Me.generatoriInCascataFieldSpecified
            End Get
            Set(value As Boolean)
                Me.generatoriInCascataFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property modalitaFiamma() As Integer
            Get
                Return Me.modalitaFiammaField
            End Get
            Set(value As Integer)
                Me.modalitaFiammaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modalitaFiammaSpecified() As Boolean
            Get
                Return Me.modalitaFiammaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.modalitaFiammaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property modalitaCascata() As Integer
            Get
                Return Me.modalitaCascataField
            End Get
            Set(value As Integer)
                Me.modalitaCascataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property modalitaCascataSpecified() As Boolean
            Get
                Return Me.modalitaCascataFieldSpecified
            End Get
            Set(value As Boolean)
                Me.modalitaCascataFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property priorita() As Integer
            Get
                Return Me.prioritaField
            End Get
            Set(value As Integer)
                Me.prioritaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                Me.nomeField = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' This subclass adds its own members to the inherited base attributes. It is one of the types
    ''' named in the base's XmlInclude list, which is what lets it appear wherever
    ''' gruppoGeneratoriType is expected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class gruppoGeneratoriAriaCaldaType
        Inherits gruppoGeneratoriType

        ''' <summary>
        ''' This field holds a single generator object, not a list, so a group of this kind
        ''' serializes at most one nested generatoreAriaCalda.
        ''' </summary>
        Private generatoreAriaCaldaField As generatoreAriaCaldaType

        Private funzionaInCombinatoField As Boolean

        Private funzionaInCombinatoFieldSpecified As Boolean

        Private tipoGeneratoreAriaCaldaField As Integer

        Private ubicazioneGeneratoreField As Integer

        ''' <summary>
        ''' Without an XmlAttribute marker, this class-typed property becomes a child element named
        ''' generatoreAriaCalda. When the property is Nothing, the element is left out; when an
        ''' element is present on reading, a new generatoreAriaCaldaType is created and assigned.
        ''' </summary>
        Public Property generatoreAriaCalda() As generatoreAriaCaldaType
            Get
                Return Me.generatoreAriaCaldaField
            End Get
            Set(value As generatoreAriaCaldaType)
                Me.generatoreAriaCaldaField = value
            End Set
        End Property

        ''' <summary>
        ''' funzionaInCombinato is optional through its flag. Absent and "false" both read as False,
        ''' and only funzionaInCombinatoSpecified tells them apart.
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
        ''' tipoGeneratoreAriaCalda and ubicazioneGeneratore have no flags, so both are always
        ''' written and read back as 0 when missing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property tipoGeneratoreAriaCalda() As Integer
            Get
                Return Me.tipoGeneratoreAriaCaldaField
            End Get
            Set(value As Integer)
                Me.tipoGeneratoreAriaCaldaField = value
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
    End Class

    ''' <summary>
    ''' This type extends generatoreType, so its XML carries the inherited generator attributes
    ''' alongside w_aux_punto and rendimentoAriaCalda. As a child element it is written with the
    ''' declared element type and needs no xsi:type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class generatoreAriaCaldaType
        Inherits generatoreType

        ''' <summary>
        ''' w_aux_punto has no Specified flag, so it is always emitted, with 0 when it was never
        ''' set.
        ''' </summary>
        Private w_aux_puntoField As Double

        Private rendimentoAriaCaldaField As Double

        Private rendimentoAriaCaldaFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property w_aux_punto() As Double
            Get
                Return Me.w_aux_puntoField
            End Get
            Set(value As Double)
                Me.w_aux_puntoField = value
            End Set
        End Property

        ''' <summary>
        ''' rendimentoAriaCalda is written only when rendimentoAriaCaldaSpecified is True. Setting
        ''' the double alone does not put it into the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rendimentoAriaCalda() As Double
            Get
                Return Me.rendimentoAriaCaldaField
            End Get
            Set(value As Double)
                Me.rendimentoAriaCaldaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property rendimentoAriaCaldaSpecified() As Boolean
            Get
                Return Me.rendimentoAriaCaldaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rendimentoAriaCaldaFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This registers every generator subclass for polymorphic use through generatoreType.
    ''' generatoreAriaCaldaType and reteTeleriscaldamentoType are among them, and an instance of an
    ''' unregistered subclass cannot be serialized through a base-typed member.
    ''' </summary>
    <System.SerializableAttribute()>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreAriaCaldaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(reteTeleriscaldamentoType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(cogeneratoreType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreEffettoJouleType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(pompaFreddoType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(pompaCaloreType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreCaldaiePerditeType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreCaldaieRendimentiType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreBiomassaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreScaldaAcquaType))>
    <System.Xml.Serialization.XmlIncludeAttribute(GetType(generatoreCombustioneType))>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public MustInherit Class generatoreType

        ''' <summary>
        ''' id and prioritaGeneratore are the only always-written numeric attributes of the
        ''' generator base. Every other numeric member here is optional.
        ''' </summary>
        Private idField As Integer

        Private prioritaGeneratoreField As Integer

        ''' <summary>
        ''' The setters store any double. No code checks that fc_gn_lim_min is below fc_gn_lim_max,
        ''' or that either value is set when the other is.
        ''' </summary>
        Private fc_gn_lim_minField As Double

        Private fc_gn_lim_minFieldSpecified As Boolean

        Private fc_gn_lim_maxField As Double

        Private fc_gn_lim_maxFieldSpecified As Boolean

        ''' <summary>
        ''' The three nominal values (phi_h, phi_w and phi_c, each _gn_out_n) carry independent
        ''' Specified flags. A generator may state any subset of them, and an unstated one reads as
        ''' 0 with its flag False.
        ''' </summary>
        Private phi_h_gn_out_nField As Double

        Private phi_h_gn_out_nFieldSpecified As Boolean

        Private phi_w_gn_out_nField As Double

        Private phi_w_gn_out_nFieldSpecified As Boolean

        Private phi_c_gn_out_nField As Double

        Private phi_c_gn_out_nFieldSpecified As Boolean

        ''' <summary>
        ''' The two minimum values pair with the heating and water nominal values above, but nothing
        ''' in the code compares a minimum with its nominal value.
        ''' </summary>
        Private phi_h_gn_out_minField As Double

        Private phi_h_gn_out_minFieldSpecified As Boolean

        Private phi_w_gn_out_minField As Double

        Private phi_w_gn_out_minFieldSpecified As Boolean

        ''' <summary>
        ''' Year-like values are held as strings, so an unset one is Nothing and is omitted rather
        ''' than written as 0.
        ''' </summary>
        Private annoInstallazioneImpiantoField As String

        Private annoManutenzioneImpiantoField As String

        Private nomeField As String

        Private codiceImpiantoField As String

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
        Public Property prioritaGeneratore() As Integer
            Get
                Return Me.prioritaGeneratoreField
            End Get
            Set(value As Integer)
                Me.prioritaGeneratoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fc_gn_lim_min() As Double
            Get
                Return Me.fc_gn_lim_minField
            End Get
            Set(value As Double)
                Me.fc_gn_lim_minField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fc_gn_lim_minSpecified() As Boolean
            Get
                Return Me.fc_gn_lim_minFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fc_gn_lim_minFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fc_gn_lim_max() As Double
            Get
                Return Me.fc_gn_lim_maxField
            End Get
            Set(value As Double)
                Me.fc_gn_lim_maxField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fc_gn_lim_maxSpecified() As Boolean
            Get
                Return Me.fc_gn_lim_maxFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fc_gn_lim_maxFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_h_gn_out_n() As Double
            Get
                Return Me.phi_h_gn_out_nField
            End Get
            Set(value As Double)
                Me.phi_h_gn_out_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_h_gn_out_nSpecified() As Boolean
            Get
                Return Me.phi_h_gn_out_nFieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_h_gn_out_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_w_gn_out_n() As Double
            Get
                Return Me.phi_w_gn_out_nField
            End Get
            Set(value As Double)
                Me.phi_w_gn_out_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_w_gn_out_nSpecified() As Boolean
            Get
                Return Me.phi_w_gn_out_nFieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_w_gn_out_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_c_gn_out_n() As Double
            Get
                Return Me.phi_c_gn_out_nField
            End Get
            Set(value As Double)
                Me.phi_c_gn_out_nField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_c_gn_out_nSpecified() As Boolean
            Get
                Return Me.phi_c_gn_out_nFieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_c_gn_out_nFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_h_gn_out_min() As Double
            Get
                Return Me.phi_h_gn_out_minField
            End Get
            Set(value As Double)
                Me.phi_h_gn_out_minField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_h_gn_out_minSpecified() As Boolean
            Get
                Return Me.phi_h_gn_out_minFieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_h_gn_out_minFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_w_gn_out_min() As Double
            Get
                Return Me.phi_w_gn_out_minField
            End Get
            Set(value As Double)
                Me.phi_w_gn_out_minField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_w_gn_out_minSpecified() As Boolean
            Get
                Return Me.phi_w_gn_out_minFieldSpecified
            End Get
            Set(value As Boolean)
                Me.phi_w_gn_out_minFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType positiveInteger makes the schema type of the attribute xs:positiveInteger,
        ''' which XmlSerializer requires to be backed by a String property. The text is carried as
        ''' written, for example "2010" round-trips as the string "2010".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")>
        Public Property annoInstallazioneImpianto() As String
            Get
                Return Me.annoInstallazioneImpiantoField
            End Get
            Set(value As String)
                Me.annoInstallazioneImpiantoField = value
            End Set
        End Property

        ''' <summary>
        ''' annoManutenzioneImpianto uses the same string-backed positiveInteger mapping. It is
        ''' independent of annoInstallazioneImpianto, and no code orders the two years.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="positiveInteger")>
        Public Property annoManutenzioneImpianto() As String
            Get
                Return Me.annoManutenzioneImpiantoField
            End Get
            Set(value As String)
                Me.annoManutenzioneImpiantoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                Me.nomeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property codiceImpianto() As String
            Get
                Return Me.codiceImpiantoField
            End Get
            Set(value As String)
                Me.codiceImpiantoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' This second generatoreType subclass adds its own attributes to the inherited generator
    ''' members. It can stand wherever generatoreType is expected because the base lists it with
    ''' XmlInclude.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>
    <System.SerializableAttribute()>
    <System.Diagnostics.DebuggerStepThroughAttribute()>
    <System.ComponentModel.DesignerCategoryAttribute("code")>
    <System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class reteTeleriscaldamentoType
        Inherits generatoreType

        ''' <summary>
        ''' phi_ss and caratteristicheReteDistribuzione are always written, so an instance that was
        ''' never filled in still emits phi_ss="0" and caratteristicheReteDistribuzione="0".
        ''' </summary>
        Private phi_ssField As Double

        Private caratteristicheReteDistribuzioneField As Integer

        Private theta_ss_w_avgField As Double

        Private theta_ss_w_avgFieldSpecified As Boolean

        Private k_ssField As Double

        Private k_ssFieldSpecified As Boolean

        Private ambienteUbicazioneField As Integer

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_ss() As Double
            Get
                Return Me.phi_ssField
            End Get
            Set(value As Double)
                Me.phi_ssField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property caratteristicheReteDistribuzione() As Integer
            Get
                Return Me.caratteristicheReteDistribuzioneField
            End Get
            Set(value As Integer)
                Me.caratteristicheReteDistribuzioneField = value
            End Set
        End Property

        ''' <summary>
        ''' theta_ss_w_avg and k_ss are optional doubles. Each is emitted only when its own
        ''' Specified flag is True, and each flag is set automatically when the attribute is read.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_ss_w_avg() As Double
            Get
                Return Me.theta_ss_w_avgField
            End Get
            Set(value As Double)
                Me.theta_ss_w_avgField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_ss_w_avgSpecified() As Boolean
            Get
                Return Me.theta_ss_w_avgFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_ss_w_avgFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property k_ss() As Double
            Get
                Return Me.k_ssField
            End Get
            Set(value As Double)
                Me.k_ssField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property k_ssSpecified() As Boolean
            Get
                Return Me.k_ssFieldSpecified
            End Get
            Set(value As Boolean)
                Me.k_ssFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' ambienteUbicazione has no flag and is always emitted. Absent and 0 cannot be told apart
        ''' after reading.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ambienteUbicazione() As Integer
            Get
                Return Me.ambienteUbicazioneField
            End Get
            Set(value As Integer)
                Me.ambienteUbicazioneField = value
            End Set
        End Property
    End Class

End Namespace
