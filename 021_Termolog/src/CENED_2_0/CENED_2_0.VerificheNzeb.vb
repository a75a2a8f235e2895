' Holds XML-mapped data with no logic beyond storing and returning field values;
' System.Xml.Serialization.XmlSerializer reads and writes these classes, with Option Strict Off
' allowing implicit narrowing conversions. Data nests as verificheNzebType, then its zona array of
' risultatiNzebZonaType, then each zone's dispersione array of risultatiNzebDispersioneType, then
' each one's verificheMensili array of verificheNzebDispersioneMeseType. apeConvenevlarixType
' stands apart and extends datiOutputBaseType. Scalars become XML attributes, and most are paired
' with an XmlIgnore'd ...Specified Boolean: the serializer writes the attribute only when that
' flag is True and sets the flag when it reads the attribute.
Option Strict Off
Option Explicit On


Namespace CENED_2_0

    ''' <summary>
    ''' Serializable also allows field-level runtime serialization, DebuggerStepThrough makes the
    ''' debugger step over these trivial accessors, and XmlType puts the type and its child elements
    ''' in the given XML namespace. Attributes declared with XmlAttribute and no Namespace stay
    ''' unqualified.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Public Class verificheNzebType

        ''' <summary>
        ''' Starts as Nothing. Each entry becomes one zona child element, in array order, and
        ''' nothing here limits or deduplicates the entries.
        ''' </summary>
        Private zonaField() As risultatiNzebZonaType

        ''' <summary>
        ''' A Double defaults to 0.0, so this value alone cannot tell a zero limit from a missing
        ''' attribute. The paired Specified flag below makes that distinction.
        ''' </summary>
        Private qer_w_limField As Double

        ''' <summary>
        ''' Defaults to False. A freshly created object therefore emits no qer_w_lim attribute, even
        ''' after qer_w_lim is assigned, until this flag is also set to True.
        ''' </summary>
        Private qer_w_limFieldSpecified As Boolean

        ''' <summary>
        ''' A Boolean defaults to False, so a False read back from XML is ambiguous on its own. It
        ''' could be a written false or an absent attribute, and only verifica_qer_wSpecified
        ''' settles which.
        ''' </summary>
        Private verifica_qer_wField As Boolean

        Private verifica_qer_wFieldSpecified As Boolean

        ''' <summary>
        ''' Repeats the qer_w_lim pattern for qer_hcw_lim: a Double value, its Specified flag, then
        ''' a Boolean verifica_ field with its own flag. The four are independent and nothing here
        ''' checks one against another.
        ''' </summary>
        Private qer_hcw_limField As Double

        Private qer_hcw_limFieldSpecified As Boolean

        Private verifica_qer_hcwField As Boolean

        Private verifica_qer_hcwFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout as the groups above, applied to h_primo_t_lim and
        ''' verifica_h_primo_t.
        ''' </summary>
        Private h_primo_t_limField As Double

        Private h_primo_t_limFieldSpecified As Boolean

        Private verifica_h_primo_tField As Boolean

        Private verifica_h_primo_tFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for areaSolareEquivalente_lim and verifica_areaSolareEquivalente.
        ''' apeConvenevlarixType further down has an areaSolareEquivalente attribute, but no code in
        ''' this class links the two.
        ''' </summary>
        Private areaSolareEquivalente_limField As Double

        Private areaSolareEquivalente_limFieldSpecified As Boolean

        Private verifica_areaSolareEquivalenteField As Boolean

        Private verifica_areaSolareEquivalenteFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for ep_h_nd_lim and verifica_ep_h_nd.
        ''' </summary>
        Private ep_h_nd_limField As Double

        Private ep_h_nd_limFieldSpecified As Boolean

        Private verifica_ep_h_ndField As Boolean

        Private verifica_ep_h_ndFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for ep_c_nd_lim and verifica_ep_c_nd.
        ''' </summary>
        Private ep_c_nd_limField As Double

        Private ep_c_nd_limFieldSpecified As Boolean

        Private verifica_ep_c_ndField As Boolean

        Private verifica_ep_c_ndFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for ep_gl_tot_lim and verifica_ep_gl_tot.
        ''' </summary>
        Private ep_gl_tot_limField As Double

        Private ep_gl_tot_limFieldSpecified As Boolean

        Private verifica_ep_gl_totField As Boolean

        Private verifica_ep_gl_totFieldSpecified As Boolean

        ''' <summary>
        ''' The serializer pairs each Specified flag with its value purely by property name plus
        ''' "Specified". So ep_h_gl_nren_lim and verifica_ep_gl_nren here each have their own flag
        ''' despite their different stems, and renaming a property without its flag breaks the
        ''' pairing.
        ''' </summary>
        Private ep_h_gl_nren_limField As Double

        Private ep_h_gl_nren_limFieldSpecified As Boolean

        Private verifica_ep_gl_nrenField As Boolean

        Private verifica_ep_gl_nrenFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for epsilon_g_h_yr_lim and verifica_epsilon_g_h_yr.
        ''' </summary>
        Private epsilon_g_h_yr_limField As Double

        Private epsilon_g_h_yr_limFieldSpecified As Boolean

        Private verifica_epsilon_g_h_yrField As Boolean

        Private verifica_epsilon_g_h_yrFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for epsilon_g_w_yr_lim and verifica_epsilon_g_w_yr.
        ''' </summary>
        Private epsilon_g_w_yr_limField As Double

        Private epsilon_g_w_yr_limFieldSpecified As Boolean

        Private verifica_epsilon_g_w_yrField As Boolean

        Private verifica_epsilon_g_w_yrFieldSpecified As Boolean

        ''' <summary>
        ''' Same value/flag layout for epsilon_g_c_yr_lim and verifica_epsilon_g_c_yr, the last
        ''' group of this class.
        ''' </summary>
        Private epsilon_g_c_yr_limField As Double

        Private epsilon_g_c_yr_limFieldSpecified As Boolean

        Private verifica_epsilon_g_c_yrField As Boolean

        Private verifica_epsilon_g_c_yrFieldSpecified As Boolean

        ''' <summary>
        ''' XmlElement("zona") writes each array item as a zona element directly under this element,
        ''' with no wrapper. A Nothing array writes no zona elements. The getter hands out the
        ''' stored array itself, so editing its entries changes this object.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("zona")>
        Public Property zona() As risultatiNzebZonaType()
            Get
                Return Me.zonaField
            End Get
            Set(ByVal value As risultatiNzebZonaType())
                Me.zonaField = value
            End Set
        End Property

        ''' <summary>
        ''' Written in invariant XML number format, whatever the thread culture: for example, 12.5
        ''' becomes qer_w_lim="12.5". This happens only when qer_w_limSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qer_w_lim() As Double
            Get
                Return Me.qer_w_limField
            End Get
            Set(ByVal value As Double)
                ' Only stores the value and leaves qer_w_limSpecified untouched, so code that sets
                ' a limit must also set the flag or the value is dropped on output.
                Me.qer_w_limField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. Trace: qer_w_lim = 0 with this flag True
        ''' writes qer_w_lim="0", while qer_w_lim = 30 with this flag False writes nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qer_w_limSpecified() As Boolean
            Get
                Return Me.qer_w_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.qer_w_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written as "true" or "false". When read, the XML boolean forms "1" and "0" are accepted
        ''' as well.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_qer_w() As Boolean
            Get
                Return Me.verifica_qer_wField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_qer_wField = value
            End Set
        End Property

        ''' <summary>
        ''' After deserialization, False here means the attribute was absent and verifica_qer_w
        ''' holds the default False rather than a value from the document.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_qer_wSpecified() As Boolean
            Get
                Return Me.verifica_qer_wFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_qer_wFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same rule as qer_w_lim: emitted only while qer_hcw_limSpecified is True, and assigning a
        ''' value does not raise that flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qer_hcw_lim() As Double
            Get
                Return Me.qer_hcw_limField
            End Get
            Set(ByVal value As Double)
                Me.qer_hcw_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qer_hcw_limSpecified() As Boolean
            Get
                Return Me.qer_hcw_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.qer_hcw_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A True value still disappears from the output unless verifica_qer_hcwSpecified is True
        ''' as well.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_qer_hcw() As Boolean
            Get
                Return Me.verifica_qer_hcwField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_qer_hcwField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_qer_hcwSpecified() As Boolean
            Get
                Return Me.verifica_qer_hcwFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_qer_hcwFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while h_primo_t_limSpecified is True. On reading, the attribute's text is
        ''' parsed as an XML double.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property h_primo_t_lim() As Double
            Get
                Return Me.h_primo_t_limField
            End Get
            Set(ByVal value As Double)
                Me.h_primo_t_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property h_primo_t_limSpecified() As Boolean
            Get
                Return Me.h_primo_t_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.h_primo_t_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The flag and its Specified companion are independent. Setting
        ''' verifica_h_primo_tSpecified True with this left False writes verifica_h_primo_t="false".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_h_primo_t() As Boolean
            Get
                Return Me.verifica_h_primo_tField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_h_primo_tField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_h_primo_tSpecified() As Boolean
            Get
                Return Me.verifica_h_primo_tFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_h_primo_tFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only when areaSolareEquivalente_limSpecified is True, in culture-independent
        ''' number format.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property areaSolareEquivalente_lim() As Double
            Get
                Return Me.areaSolareEquivalente_limField
            End Get
            Set(ByVal value As Double)
                Me.areaSolareEquivalente_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property areaSolareEquivalente_limSpecified() As Boolean
            Get
                Return Me.areaSolareEquivalente_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.areaSolareEquivalente_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Paired with verifica_areaSolareEquivalenteSpecified, which must be True for the
        ''' attribute to appear.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_areaSolareEquivalente() As Boolean
            Get
                Return Me.verifica_areaSolareEquivalenteField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_areaSolareEquivalenteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_areaSolareEquivalenteSpecified() As Boolean
            Get
                Return Me.verifica_areaSolareEquivalenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_areaSolareEquivalenteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while ep_h_nd_limSpecified is True. A value assigned without that flag is
        ''' kept in memory but never written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ep_h_nd_lim() As Double
            Get
                Return Me.ep_h_nd_limField
            End Get
            Set(ByVal value As Double)
                Me.ep_h_nd_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ep_h_nd_limSpecified() As Boolean
            Get
                Return Me.ep_h_nd_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ep_h_nd_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verifica_ep_h_ndSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_ep_h_nd() As Boolean
            Get
                Return Me.verifica_ep_h_ndField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_h_ndField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_ep_h_ndSpecified() As Boolean
            Get
                Return Me.verifica_ep_h_ndFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_h_ndFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same pattern: governed by ep_c_nd_limSpecified, and the setter never changes that flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ep_c_nd_lim() As Double
            Get
                Return Me.ep_c_nd_limField
            End Get
            Set(ByVal value As Double)
                Me.ep_c_nd_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ep_c_nd_limSpecified() As Boolean
            Get
                Return Me.ep_c_nd_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ep_c_nd_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verifica_ep_c_ndSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_ep_c_nd() As Boolean
            Get
                Return Me.verifica_ep_c_ndField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_c_ndField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_ep_c_ndSpecified() As Boolean
            Get
                Return Me.verifica_ep_c_ndFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_c_ndFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Governed by ep_gl_tot_limSpecified, which defaults to False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ep_gl_tot_lim() As Double
            Get
                Return Me.ep_gl_tot_limField
            End Get
            Set(ByVal value As Double)
                Me.ep_gl_tot_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ep_gl_tot_limSpecified() As Boolean
            Get
                Return Me.ep_gl_tot_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ep_gl_tot_limFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_ep_gl_tot() As Boolean
            Get
                Return Me.verifica_ep_gl_totField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_gl_totField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_ep_gl_totSpecified() As Boolean
            Get
                Return Me.verifica_ep_gl_totFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_gl_totFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Matched by name to ep_h_gl_nren_limSpecified below, not to the flag of
        ''' verifica_ep_gl_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ep_h_gl_nren_lim() As Double
            Get
                Return Me.ep_h_gl_nren_limField
            End Get
            Set(ByVal value As Double)
                Me.ep_h_gl_nren_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ep_h_gl_nren_limSpecified() As Boolean
            Get
                Return Me.ep_h_gl_nren_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ep_h_gl_nren_limFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Matched by name to verifica_ep_gl_nrenSpecified. It is written only when that flag is
        ''' True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_ep_gl_nren() As Boolean
            Get
                Return Me.verifica_ep_gl_nrenField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_gl_nrenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_ep_gl_nrenSpecified() As Boolean
            Get
                Return Me.verifica_ep_gl_nrenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_ep_gl_nrenFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while epsilon_g_h_yr_limSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property epsilon_g_h_yr_lim() As Double
            Get
                Return Me.epsilon_g_h_yr_limField
            End Get
            Set(ByVal value As Double)
                Me.epsilon_g_h_yr_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property epsilon_g_h_yr_limSpecified() As Boolean
            Get
                Return Me.epsilon_g_h_yr_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.epsilon_g_h_yr_limFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_epsilon_g_h_yr() As Boolean
            Get
                Return Me.verifica_epsilon_g_h_yrField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_h_yrField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_epsilon_g_h_yrSpecified() As Boolean
            Get
                Return Me.verifica_epsilon_g_h_yrFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_h_yrFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while epsilon_g_w_yr_limSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property epsilon_g_w_yr_lim() As Double
            Get
                Return Me.epsilon_g_w_yr_limField
            End Get
            Set(ByVal value As Double)
                Me.epsilon_g_w_yr_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property epsilon_g_w_yr_limSpecified() As Boolean
            Get
                Return Me.epsilon_g_w_yr_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.epsilon_g_w_yr_limFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_epsilon_g_w_yr() As Boolean
            Get
                Return Me.verifica_epsilon_g_w_yrField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_w_yrField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_epsilon_g_w_yrSpecified() As Boolean
            Get
                Return Me.verifica_epsilon_g_w_yrFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_w_yrFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while epsilon_g_c_yr_limSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property epsilon_g_c_yr_lim() As Double
            Get
                Return Me.epsilon_g_c_yr_limField
            End Get
            Set(ByVal value As Double)
                Me.epsilon_g_c_yr_limField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property epsilon_g_c_yr_limSpecified() As Boolean
            Get
                Return Me.epsilon_g_c_yr_limFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.epsilon_g_c_yr_limFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verifica_epsilon_g_c_yr() As Boolean
            Get
                Return Me.verifica_epsilon_g_c_yrField
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_c_yrField = value
            End Set
        End Property

        ''' <summary>
        ''' Last Specified flag of this class. As with the others, a deserializer sets it True only
        ''' when the verifica_epsilon_g_c_yr attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verifica_epsilon_g_c_yrSpecified() As Boolean
            Get
                Return Me.verifica_epsilon_g_c_yrFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verifica_epsilon_g_c_yrFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carries the same class-level serialization attributes and XML namespace as
    ''' verificheNzebType. An instance is one entry in the zona array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Public Class risultatiNzebZonaType

        ''' <summary>
        ''' Nothing until assigned. Each entry becomes one dispersione child element of this zona
        ''' element.
        ''' </summary>
        Private dispersioneField() As risultatiNzebDispersioneType

        ''' <summary>
        ''' Has no Specified companion, so the id attribute is written every time, as "0" if never
        ''' set. Nothing here checks that ids are unique across zones.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Defaults to False, with verificaGlobaleInerziaSpecified deciding whether it reaches the
        ''' XML.
        ''' </summary>
        Private verificaGlobaleInerziaField As Boolean

        Private verificaGlobaleInerziaFieldSpecified As Boolean

        Private verificaGlobaleSchermiField As Boolean

        Private verificaGlobaleSchermiFieldSpecified As Boolean

        ''' <summary>
        ''' XmlElement("dispersione") writes the items as repeated dispersione elements without a
        ''' wrapper, in array order. A Nothing array writes none.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dispersione")>
        Public Property dispersione() As risultatiNzebDispersioneType()
            Get
                Return Me.dispersioneField
            End Get
            Set(ByVal value As risultatiNzebDispersioneType())
                Me.dispersioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Serialized as an integer attribute on every write, because there is no id Specified
        ''' property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verificaGlobaleInerziaSpecified is True. The setter does not raise
        ''' that flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verificaGlobaleInerzia() As Boolean
            Get
                Return Me.verificaGlobaleInerziaField
            End Get
            Set(ByVal value As Boolean)
                Me.verificaGlobaleInerziaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verificaGlobaleInerziaSpecified() As Boolean
            Get
                Return Me.verificaGlobaleInerziaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verificaGlobaleInerziaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verificaGlobaleSchermiSpecified is True. No code here derives it from
        ''' the per-dispersione or monthly flags beneath it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verificaGlobaleSchermi() As Boolean
            Get
                Return Me.verificaGlobaleSchermiField
            End Get
            Set(ByVal value As Boolean)
                Me.verificaGlobaleSchermiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verificaGlobaleSchermiSpecified() As Boolean
            Get
                Return Me.verificaGlobaleSchermiFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verificaGlobaleSchermiFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One entry of risultatiNzebZonaType.dispersione, holding an id, an inerzia flag and a list of
    ''' monthly records.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Public Class risultatiNzebDispersioneType

        ''' <summary>
        ''' Each entry becomes one verificheMensili element. The array's length and order are
        ''' whatever the caller supplies.
        ''' </summary>
        Private verificheMensiliField() As verificheNzebDispersioneMeseType

        Private idField As Integer

        Private verificaInerziaField As Boolean

        Private verificaInerziaFieldSpecified As Boolean

        ''' <summary>
        ''' Repeated verificheMensili elements with no wrapper. A Nothing array produces no
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("verificheMensili")>
        Public Property verificheMensili() As verificheNzebDispersioneMeseType()
            Get
                Return Me.verificheMensiliField
            End Get
            Set(ByVal value As verificheNzebDispersioneMeseType())
                Me.verificheMensiliField = value
            End Set
        End Property

        ''' <summary>
        ''' Always written, like the zone id, because it has no Specified pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(ByVal value As Integer)
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verificaInerziaSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verificaInerzia() As Boolean
            Get
                Return Me.verificaInerziaField
            End Get
            Set(ByVal value As Boolean)
                Me.verificaInerziaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verificaInerziaSpecified() As Boolean
            Get
                Return Me.verificaInerziaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verificaInerziaFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One monthly record in risultatiNzebDispersioneType.verificheMensili.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Public Class verificheNzebDispersioneMeseType

        ''' <summary>
        ''' Plain Integer with no range check. The setter stores any value, such as 0 or 13, and the
        ''' serializer writes it unchanged.
        ''' </summary>
        Private monthField As Integer

        Private verificaEfficaciaSchermantiField As Boolean

        Private verificaEfficaciaSchermantiFieldSpecified As Boolean

        ''' <summary>
        ''' Always emitted, even when zero, since there is no monthSpecified property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property month() As Integer
            Get
                Return Me.monthField
            End Get
            Set(ByVal value As Integer)
                Me.monthField = value
            End Set
        End Property

        ''' <summary>
        ''' Emitted only while verificaEfficaciaSchermantiSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property verificaEfficaciaSchermanti() As Boolean
            Get
                Return Me.verificaEfficaciaSchermantiField
            End Get
            Set(ByVal value As Boolean)
                Me.verificaEfficaciaSchermantiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property verificaEfficaciaSchermantiSpecified() As Boolean
            Get
                Return Me.verificaEfficaciaSchermantiFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.verificaEfficaciaSchermantiFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Shares the class-level serialization attributes and namespace of the types above.
    ''' XmlSerializer also writes and reads the public members of datiOutputBaseType together with
    ''' these ones.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>
    Public Class apeConvenevlarixType
        Inherits datiOutputBaseType

        ''' <summary>
        ''' Holds an emoticonIndicatorePrestazione value and starts at that enum's zero value. It is
        ''' written as the enum member's XML name only while indicatorePrestazioneInvernaleSpecified
        ''' is True.
        ''' </summary>
        Private indicatorePrestazioneInvernaleField As emoticonIndicatorePrestazione

        Private indicatorePrestazioneInvernaleFieldSpecified As Boolean

        Private indicatorePrestazioneEstivaField As emoticonIndicatorePrestazione

        Private indicatorePrestazioneEstivaFieldSpecified As Boolean

        Private ep_h_ndField As Double

        Private ep_h_ndFieldSpecified As Boolean

        Private trasmittanzaTermicaPeriodicaMediaField As Double

        Private trasmittanzaTermicaPeriodicaMediaFieldSpecified As Boolean

        Private areaSolareEquivalenteField As Double

        Private areaSolareEquivalenteFieldSpecified As Boolean

        Private dest_e_1_1Field As Boolean

        Private dest_e_1_1FieldSpecified As Boolean

        Private dest_e_1_1_bisField As Boolean

        Private dest_e_1_1_bisFieldSpecified As Boolean

        Private dest_e_1_2Field As Boolean

        Private dest_e_1_2FieldSpecified As Boolean

        Private dest_e_1_3Field As Boolean

        Private dest_e_1_3FieldSpecified As Boolean

        Private dest_e_2Field As Boolean

        Private dest_e_2FieldSpecified As Boolean

        Private dest_e_3Field As Boolean

        Private dest_e_3FieldSpecified As Boolean

        Private dest_e_4_1Field As Boolean

        Private dest_e_4_1FieldSpecified As Boolean

        Private dest_e_4_2Field As Boolean

        Private dest_e_4_2FieldSpecified As Boolean

        Private dest_e_4_3Field As Boolean

        Private dest_e_4_3FieldSpecified As Boolean

        Private dest_e_5Field As Boolean

        Private dest_e_5FieldSpecified As Boolean

        Private dest_e_6_1Field As Boolean

        Private dest_e_6_1FieldSpecified As Boolean

        Private dest_e_6_2Field As Boolean

        Private dest_e_6_2FieldSpecified As Boolean

        Private dest_e_6_3Field As Boolean

        Private dest_e_6_3FieldSpecified As Boolean

        Private dest_e_7Field As Boolean

        Private dest_e_7FieldSpecified As Boolean

        Private dest_e_8Field As Boolean

        Private dest_e_8FieldSpecified As Boolean

        ''' <summary>
        ''' When read, the attribute text must match one of the enum's XML names, or deserialization
        ''' fails.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property indicatorePrestazioneInvernale() As emoticonIndicatorePrestazione
            Get
                Return Me.indicatorePrestazioneInvernaleField
            End Get
            Set(ByVal value As emoticonIndicatorePrestazione)
                Me.indicatorePrestazioneInvernaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indicatorePrestazioneInvernaleSpecified() As Boolean
            Get
                Return Me.indicatorePrestazioneInvernaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indicatorePrestazioneInvernaleFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Same enum handling as indicatorePrestazioneInvernale, governed by
        ''' indicatorePrestazioneEstivaSpecified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property indicatorePrestazioneEstiva() As emoticonIndicatorePrestazione
            Get
                Return Me.indicatorePrestazioneEstivaField
            End Get
            Set(ByVal value As emoticonIndicatorePrestazione)
                Me.indicatorePrestazioneEstivaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property indicatorePrestazioneEstivaSpecified() As Boolean
            Get
                Return Me.indicatorePrestazioneEstivaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indicatorePrestazioneEstivaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' A Double written in invariant format only while ep_h_ndSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ep_h_nd() As Double
            Get
                Return Me.ep_h_ndField
            End Get
            Set(ByVal value As Double)
                Me.ep_h_ndField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ep_h_ndSpecified() As Boolean
            Get
                Return Me.ep_h_ndFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.ep_h_ndFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while trasmittanzaTermicaPeriodicaMediaSpecified is True. The class
        ''' computes nothing; the value is whatever the caller stored.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property trasmittanzaTermicaPeriodicaMedia() As Double
            Get
                Return Me.trasmittanzaTermicaPeriodicaMediaField
            End Get
            Set(ByVal value As Double)
                Me.trasmittanzaTermicaPeriodicaMediaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property trasmittanzaTermicaPeriodicaMediaSpecified() As Boolean
            Get
                Return Me.trasmittanzaTermicaPeriodicaMediaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.trasmittanzaTermicaPeriodicaMediaFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while areaSolareEquivalenteSpecified is True. It is unrelated in code to
        ''' verificheNzebType.areaSolareEquivalente_lim.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property areaSolareEquivalente() As Double
            Get
                Return Me.areaSolareEquivalenteField
            End Get
            Set(ByVal value As Double)
                Me.areaSolareEquivalenteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property areaSolareEquivalenteSpecified() As Boolean
            Get
                Return Me.areaSolareEquivalenteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.areaSolareEquivalenteFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Starts a run of dest_e_ Boolean attributes, each with its own Specified flag. Nothing in
        ''' this class makes them mutually exclusive, so setting one leaves the others as they were.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_1_1() As Boolean
            Get
                Return Me.dest_e_1_1Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_1_1Specified() As Boolean
            Get
                Return Me.dest_e_1_1FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_1FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_1_1_bisSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_1_1_bis() As Boolean
            Get
                Return Me.dest_e_1_1_bisField
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_1_bisField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_1_1_bisSpecified() As Boolean
            Get
                Return Me.dest_e_1_1_bisFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_1_bisFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_1_2() As Boolean
            Get
                Return Me.dest_e_1_2Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_1_2Specified() As Boolean
            Get
                Return Me.dest_e_1_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_1_3() As Boolean
            Get
                Return Me.dest_e_1_3Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_1_3Specified() As Boolean
            Get
                Return Me.dest_e_1_3FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_1_3FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_2Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_2() As Boolean
            Get
                Return Me.dest_e_2Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_2Specified() As Boolean
            Get
                Return Me.dest_e_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_3() As Boolean
            Get
                Return Me.dest_e_3Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_3Specified() As Boolean
            Get
                Return Me.dest_e_3FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_3FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_4_1Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_4_1() As Boolean
            Get
                Return Me.dest_e_4_1Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_4_1Specified() As Boolean
            Get
                Return Me.dest_e_4_1FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_1FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_4_2() As Boolean
            Get
                Return Me.dest_e_4_2Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_4_2Specified() As Boolean
            Get
                Return Me.dest_e_4_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_4_3() As Boolean
            Get
                Return Me.dest_e_4_3Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_4_3Specified() As Boolean
            Get
                Return Me.dest_e_4_3FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_4_3FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_5Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_5() As Boolean
            Get
                Return Me.dest_e_5Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_5Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_5Specified() As Boolean
            Get
                Return Me.dest_e_5FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_5FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_6_1Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_6_1() As Boolean
            Get
                Return Me.dest_e_6_1Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_1Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_6_1Specified() As Boolean
            Get
                Return Me.dest_e_6_1FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_1FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_6_2() As Boolean
            Get
                Return Me.dest_e_6_2Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_6_2Specified() As Boolean
            Get
                Return Me.dest_e_6_2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_6_3() As Boolean
            Get
                Return Me.dest_e_6_3Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_3Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_6_3Specified() As Boolean
            Get
                Return Me.dest_e_6_3FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_6_3FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written only while dest_e_7Specified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_7() As Boolean
            Get
                Return Me.dest_e_7Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_7Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_7Specified() As Boolean
            Get
                Return Me.dest_e_7FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_7FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Last attribute of the class. A True value is still omitted from the XML unless
        ''' dest_e_8Specified is also True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property dest_e_8() As Boolean
            Get
                Return Me.dest_e_8Field
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_8Field = value
            End Set
        End Property

        ''' <summary>
        ''' Set True by the deserializer only when dest_e_8 is present in the input. It stays False
        ''' for a newly constructed object.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dest_e_8Specified() As Boolean
            Get
                Return Me.dest_e_8FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dest_e_8FieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
