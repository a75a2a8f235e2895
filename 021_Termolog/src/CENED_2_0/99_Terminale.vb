' Describes two XML data shapes, tipoTerminaleType and ventilatoriType, that XmlSerializer reads
' and writes in the namespace declared on each class. Both are plain carriers: every member is a
' private field behind a property that only returns or stores it, so nothing is checked, computed
' or converted in this code. tipoTerminaleType builds on ausiliariElettriciType and nests its own
' children: repeated tuboSecondario and reteTerziaria elements, plus one ventilatori element
' holding a ventilatoriType. Most optional value-type attributes are paired with an ignored
' Specified flag. That flag decides whether the serializer emits the attribute and records whether
' a loaded document had it, so code that sets such a value must also set its flag.
Imports System.Xml.Serialization

Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class tipoTerminaleType
    Inherits ausiliariElettriciType

    ''' <summary>
    ''' Because the property carries XmlElement("tuboSecondario"), each array item becomes its own
    ''' tuboSecondario element directly under the parent, with no wrapping list element. On reading,
    ''' the serializer collects however many such elements appear into this array. A Nothing array
    ''' writes no elements.
    ''' </summary>
    Private tuboSecondarioField() As tuboSecondarioType

    ''' <summary>
    ''' Stored like tuboSecondarioField: each item is a separate, unwrapped reteTerziaria child
    ''' element, in array order.
    ''' </summary>
    Private reteTerziariaField() As reteTerziariaType

    ''' <summary>
    ''' The property has no XML attribute, so the serializer maps it by default to a single child
    ''' element named ventilatori. When the field is Nothing the element is left out entirely.
    ''' </summary>
    Private ventilatoriField As ventilatoriType

    ''' <summary>
    ''' id, priorita, tipoTerminale, tipoRegolazione and inerziaErogazione have no Specified
    ''' partner, so they are written every time this object is serialized, as 0 if never assigned.
    ''' </summary>
    Private idField As Integer

    Private prioritaField As Integer

    Private tipoTerminaleField As Integer

    Private radiatorePareteRiflettenteField As Boolean

    ''' <summary>
    ''' Specified flags start as False. For example, setting radiatorePareteRiflettente to True
    ''' alone produces no attribute at all; radiatorePareteRiflettenteSpecified must also be True
    ''' for the value to be written.
    ''' </summary>
    Private radiatorePareteRiflettenteFieldSpecified As Boolean

    Private radiatorePareteNonIsolataField As Boolean

    Private radiatorePareteNonIsolataFieldSpecified As Boolean

    ''' <summary>
    ''' Written unconditionally like id, whereas the neighbouring caratteristicaRegolazione below is
    ''' optional through its flag.
    ''' </summary>
    Private tipoRegolazioneField As Integer

    Private caratteristicaRegolazioneField As Integer

    Private caratteristicaRegolazioneFieldSpecified As Boolean

    Private inerziaErogazioneField As Integer

    ''' <summary>
    ''' Doubles are written as XML attribute text using invariant formatting, so 55.5 appears as
    ''' "55.5" whatever the machine's culture.
    ''' </summary>
    Private tempMandataTerminaleField As Double

    ''' <summary>
    ''' After a load this stays False when the attribute was absent, and tempMandataTerminaleField
    ''' then keeps its default of 0, which the caller cannot tell apart from a real 0 without
    ''' checking this flag.
    ''' </summary>
    Private tempMandataTerminaleFieldSpecified As Boolean

    Private valvolaRegolazionePresenteField As Boolean

    Private valvolaRegolazionePresenteFieldSpecified As Boolean

    ''' <summary>
    ''' Omitted from the output unless potenzaAusiliariaFieldSpecified is True, even when the value
    ''' is non-zero.
    ''' </summary>
    Private potenzaAusiliariaField As Double

    Private potenzaAusiliariaFieldSpecified As Boolean

    Private ventilatoreContinuoField As Boolean

    Private ventilatoreContinuoFieldSpecified As Boolean

    Private tipoVentilatoreField As Integer

    Private tipoVentilatoreFieldSpecified As Boolean

    Private tipoAusiliarioField As Integer

    Private tipoAusiliarioFieldSpecified As Boolean

    ''' <summary>
    ''' Mapped to an attribute spelled exactly eta_ee_h; XML names are case-sensitive, so the
    ''' property name must match the documents letter for letter.
    ''' </summary>
    Private eta_ee_hField As Double

    Private eta_ee_hFieldSpecified As Boolean

    ''' <summary>
    ''' nome is a reference type with no Specified flag: a Nothing value leaves the attribute out,
    ''' and any other string is written as given.
    ''' </summary>
    Private nomeField As String

    ''' <summary>
    ''' Returns and stores the caller's array reference directly, so later edits to that array's
    ''' items by the caller are seen by this object and by the next serialization.
    ''' </summary>
    <System.Xml.Serialization.XmlElementAttribute("tuboSecondario")> _
    Public Property tuboSecondario() As tuboSecondarioType()
        Get
            Return Me.tuboSecondarioField
        End Get
        Set(ByVal value As tuboSecondarioType())
            Me.tuboSecondarioField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("reteTerziaria")> _
    Public Property reteTerziaria() As reteTerziariaType()
        Get
            Return Me.reteTerziariaField
        End Get
        Set(ByVal value As reteTerziariaType())
            Me.reteTerziariaField = value
        End Set
    End Property

    ''' <summary>
    ''' A ventilatoriType object with all of its flags False still produces an empty ventilatori
    ''' element, because only a Nothing value suppresses it.
    ''' </summary>
    Public Property ventilatori() As ventilatoriType
        Get
            Return Me.ventilatoriField
        End Get
        Set(ByVal value As ventilatoriType)
            Me.ventilatoriField = value
        End Set
    End Property

    ''' <summary>
    ''' An XmlAttribute with no name uses the property name, so this property reads and writes an
    ''' attribute called id.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property priorita() As Integer
        Get
            Return Me.prioritaField
        End Get
        Set(ByVal value As Integer)
            Me.prioritaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoTerminale() As Integer
        Get
            Return Me.tipoTerminaleField
        End Get
        Set(ByVal value As Integer)
            Me.tipoTerminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property radiatorePareteRiflettente() As Boolean
        Get
            Return Me.radiatorePareteRiflettenteField
        End Get
        Set(ByVal value As Boolean)
            Me.radiatorePareteRiflettenteField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
    ''' radiatorePareteRiflettente only by the pattern "member name plus Specified", so renaming
    ''' either property silently breaks the pairing.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property radiatorePareteRiflettenteSpecified() As Boolean
        Get
            Return Me.radiatorePareteRiflettenteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.radiatorePareteRiflettenteFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Booleans are written as the lowercase text true or false. Reading accepts those words or 1
    ''' and 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property radiatorePareteNonIsolata() As Boolean
        Get
            Return Me.radiatorePareteNonIsolataField
        End Get
        Set(ByVal value As Boolean)
            Me.radiatorePareteNonIsolataField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property radiatorePareteNonIsolataSpecified() As Boolean
        Get
            Return Me.radiatorePareteNonIsolataFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.radiatorePareteNonIsolataFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Has no Specified flag, so assigning a value is enough for it to be written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoRegolazione() As Integer
        Get
            Return Me.tipoRegolazioneField
        End Get
        Set(ByVal value As Integer)
            Me.tipoRegolazioneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property caratteristicaRegolazione() As Integer
        Get
            Return Me.caratteristicaRegolazioneField
        End Get
        Set(ByVal value As Integer)
            Me.caratteristicaRegolazioneField = value
        End Set
    End Property

    ''' <summary>
    ''' Controls only whether caratteristicaRegolazione is emitted. Setting this to True without
    ''' assigning the value writes caratteristicaRegolazione="0".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property caratteristicaRegolazioneSpecified() As Boolean
        Get
            Return Me.caratteristicaRegolazioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.caratteristicaRegolazioneFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property inerziaErogazione() As Integer
        Get
            Return Me.inerziaErogazioneField
        End Get
        Set(ByVal value As Integer)
            Me.inerziaErogazioneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tempMandataTerminale() As Double
        Get
            Return Me.tempMandataTerminaleField
        End Get
        Set(ByVal value As Double)
            Me.tempMandataTerminaleField = value
        End Set
    End Property

    ''' <summary>
    ''' On reading, the serializer sets this to True when the tempMandataTerminale attribute is
    ''' present, so callers can test it before trusting the value.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tempMandataTerminaleSpecified() As Boolean
        Get
            Return Me.tempMandataTerminaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tempMandataTerminaleFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property valvolaRegolazionePresente() As Boolean
        Get
            Return Me.valvolaRegolazionePresenteField
        End Get
        Set(ByVal value As Boolean)
            Me.valvolaRegolazionePresenteField = value
        End Set
    End Property

    ''' <summary>
    ''' If this is True while valvolaRegolazionePresente was never assigned, the output contains
    ''' valvolaRegolazionePresente="false".
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property valvolaRegolazionePresenteSpecified() As Boolean
        Get
            Return Me.valvolaRegolazionePresenteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valvolaRegolazionePresenteFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property potenzaAusiliaria() As Double
        Get
            Return Me.potenzaAusiliariaField
        End Get
        Set(ByVal value As Double)
            Me.potenzaAusiliariaField = value
        End Set
    End Property

    ''' <summary>
    ''' Setting potenzaAusiliaria back to 0 does not clear this flag. To drop the attribute from the
    ''' output, set this to False.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property potenzaAusiliariaSpecified() As Boolean
        Get
            Return Me.potenzaAusiliariaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaAusiliariaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ventilatoreContinuo() As Boolean
        Get
            Return Me.ventilatoreContinuoField
        End Get
        Set(ByVal value As Boolean)
            Me.ventilatoreContinuoField = value
        End Set
    End Property

    ''' <summary>
    ''' Pairs with ventilatoreContinuo through the same name rule as every other Specified flag in
    ''' this document.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ventilatoreContinuoSpecified() As Boolean
        Get
            Return Me.ventilatoreContinuoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ventilatoreContinuoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoVentilatore() As Integer
        Get
            Return Me.tipoVentilatoreField
        End Get
        Set(ByVal value As Integer)
            Me.tipoVentilatoreField = value
        End Set
    End Property

    ''' <summary>
    ''' Reading a document that contains tipoVentilatore turns this flag on, so re-serializing the
    ''' loaded object writes the attribute back out.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoVentilatoreSpecified() As Boolean
        Get
            Return Me.tipoVentilatoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipoVentilatoreFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoAusiliario() As Integer
        Get
            Return Me.tipoAusiliarioField
        End Get
        Set(ByVal value As Integer)
            Me.tipoAusiliarioField = value
        End Set
    End Property

    ''' <summary>
    ''' Each optional value in this class carries its own independent flag; no flag depends on or
    ''' sets another.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoAusiliarioSpecified() As Boolean
        Get
            Return Me.tipoAusiliarioFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipoAusiliarioFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_ee_h() As Double
        Get
            Return Me.eta_ee_hField
        End Get
        Set(ByVal value As Double)
            Me.eta_ee_hField = value
        End Set
    End Property

    ''' <summary>
    ''' Must stay True for eta_ee_h to appear in the output. Assigning eta_ee_h alone is not enough.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_ee_hSpecified() As Boolean
        Get
            Return Me.eta_ee_hFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_ee_hFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Property and field share one reference, so the string passes through untouched, with no
    ''' trimming or length check.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set(ByVal value As String)
            Me.nomeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class ventilatoriType

    ''' <summary>
    ''' Every attribute in ventilatoriType is optional through a Specified flag. A new instance
    ''' therefore serializes with no attributes until both the values and their flags are set.
    ''' </summary>
    Private modalitaVentilatoreField As Integer

    ''' <summary>
    ''' False by default, so modalitaVentilatore is left out until this is set to True or a loaded
    ''' document supplies the attribute.
    ''' </summary>
    Private modalitaVentilatoreFieldSpecified As Boolean

    Private w_HA_da_puntoField As Double

    Private w_HA_da_puntoFieldSpecified As Boolean

    Private w_CA_da_puntoField As Double

    Private w_CA_da_puntoFieldSpecified As Boolean

    ''' <summary>
    ''' As with every other flag here, this value is written only when potenzaNonNotaFieldSpecified
    ''' is True. Otherwise even a True value is dropped.
    ''' </summary>
    Private potenzaNonNotaField As Boolean

    Private potenzaNonNotaFieldSpecified As Boolean

    Private metodoValutazionePotenzaField As Integer

    Private metodoValutazionePotenzaFieldSpecified As Boolean

    ''' <summary>
    ''' Stored exactly as given, with no range or sign check.
    ''' </summary>
    Private p_totField As Double

    Private p_totFieldSpecified As Boolean

    Private eta_v_totField As Double

    Private eta_v_totFieldSpecified As Boolean

    Private eta_m_elField As Double

    Private eta_m_elFieldSpecified As Boolean

    Private tipologiaMotoreElettricoField As Integer

    Private tipologiaMotoreElettricoFieldSpecified As Boolean

    ''' <summary>
    ''' Each of the Double fields that follow is paired with its own Specified flag, so each one can
    ''' be present or absent in the XML independently of the others.
    ''' </summary>
    Private vField As Double

    Private vFieldSpecified As Boolean

    Private iField As Double

    Private iFieldSpecified As Boolean

    Private cosfiField As Double

    Private cosfiFieldSpecified As Boolean

    Private v_H_s_desField As Double

    Private v_H_s_desFieldSpecified As Boolean

    Private v_C_s_desField As Double

    Private v_C_s_desFieldSpecified As Boolean

    Private motoreInvestitoFlussoField As Boolean

    Private motoreInvestitoFlussoFieldSpecified As Boolean

    ''' <summary>
    ''' The attribute name comes from the property name, so renaming this property changes the XML
    ''' it reads and writes.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property modalitaVentilatore() As Integer
        Get
            Return Me.modalitaVentilatoreField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaVentilatoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property modalitaVentilatoreSpecified() As Boolean
        Get
            Return Me.modalitaVentilatoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.modalitaVentilatoreFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Underscores and mixed case in this name are kept verbatim in the attribute name, so
    ''' documents must use exactly w_HA_da_punto.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_HA_da_punto() As Double
        Get
            Return Me.w_HA_da_puntoField
        End Get
        Set(ByVal value As Double)
            Me.w_HA_da_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_HA_da_puntoSpecified() As Boolean
        Get
            Return Me.w_HA_da_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_HA_da_puntoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property w_CA_da_punto() As Double
        Get
            Return Me.w_CA_da_puntoField
        End Get
        Set(ByVal value As Double)
            Me.w_CA_da_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property w_CA_da_puntoSpecified() As Boolean
        Get
            Return Me.w_CA_da_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_CA_da_puntoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Written as true or false when potenzaNonNotaSpecified is set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property potenzaNonNota() As Boolean
        Get
            Return Me.potenzaNonNotaField
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaNonNotaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property potenzaNonNotaSpecified() As Boolean
        Get
            Return Me.potenzaNonNotaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaNonNotaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property metodoValutazionePotenza() As Integer
        Get
            Return Me.metodoValutazionePotenzaField
        End Get
        Set(ByVal value As Integer)
            Me.metodoValutazionePotenzaField = value
        End Set
    End Property

    ''' <summary>
    ''' Reading a document sets this flag to True only for attributes actually present, so a missing
    ''' metodoValutazionePotenza leaves both the value and the flag at their defaults.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property metodoValutazionePotenzaSpecified() As Boolean
        Get
            Return Me.metodoValutazionePotenzaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.metodoValutazionePotenzaFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Doubles here follow the same invariant number formatting as in tipoTerminaleType, for
    ''' example 1.25 is written as "1.25".
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property p_tot() As Double
        Get
            Return Me.p_totField
        End Get
        Set(ByVal value As Double)
            Me.p_totField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property p_totSpecified() As Boolean
        Get
            Return Me.p_totFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.p_totFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_v_tot() As Double
        Get
            Return Me.eta_v_totField
        End Get
        Set(ByVal value As Double)
            Me.eta_v_totField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_v_totSpecified() As Boolean
        Get
            Return Me.eta_v_totFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_v_totFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property eta_m_el() As Double
        Get
            Return Me.eta_m_elField
        End Get
        Set(ByVal value As Double)
            Me.eta_m_elField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eta_m_elSpecified() As Boolean
        Get
            Return Me.eta_m_elFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_m_elFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipologiaMotoreElettrico() As Integer
        Get
            Return Me.tipologiaMotoreElettricoField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaMotoreElettricoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipologiaMotoreElettricoSpecified() As Boolean
        Get
            Return Me.tipologiaMotoreElettricoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipologiaMotoreElettricoFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Single-letter property names v and i are also the literal attribute names, matched
    ''' case-sensitively against the document.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property v() As Double
        Get
            Return Me.vField
        End Get
        Set(ByVal value As Double)
            Me.vField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property vSpecified() As Boolean
        Get
            Return Me.vFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.vFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property i() As Double
        Get
            Return Me.iField
        End Get
        Set(ByVal value As Double)
            Me.iField = value
        End Set
    End Property

    ''' <summary>
    ''' Controls only whether i is emitted. It has no effect on the value it guards.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property iSpecified() As Boolean
        Get
            Return Me.iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property cosfi() As Double
        Get
            Return Me.cosfiField
        End Get
        Set(ByVal value As Double)
            Me.cosfiField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property cosfiSpecified() As Boolean
        Get
            Return Me.cosfiFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.cosfiFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Paired with v_H_s_desSpecified. Setting one of them without the other either writes 0 or
    ''' drops the value.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property v_H_s_des() As Double
        Get
            Return Me.v_H_s_desField
        End Get
        Set(ByVal value As Double)
            Me.v_H_s_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property v_H_s_desSpecified() As Boolean
        Get
            Return Me.v_H_s_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_H_s_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property v_C_s_des() As Double
        Get
            Return Me.v_C_s_desField
        End Get
        Set(ByVal value As Double)
            Me.v_C_s_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property v_C_s_desSpecified() As Boolean
        Get
            Return Me.v_C_s_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_C_s_desFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Last optional attribute of ventilatoriType. Like the rest, it is emitted only when
    ''' motoreInvestitoFlussoSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property motoreInvestitoFlusso() As Boolean
        Get
            Return Me.motoreInvestitoFlussoField
        End Get
        Set(ByVal value As Boolean)
            Me.motoreInvestitoFlussoField = value
        End Set
    End Property

    ''' <summary>
    ''' Flags are plain stored Booleans. Nothing resets them when the paired value changes, so a
    ''' flag left True keeps emitting whatever value the field then holds.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property motoreInvestitoFlussoSpecified() As Boolean
        Get
            Return Me.motoreInvestitoFlussoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.motoreInvestitoFlussoFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
