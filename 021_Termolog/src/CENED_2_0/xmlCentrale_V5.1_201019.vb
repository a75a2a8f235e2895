' Holds one record of numeric results as a flat set of XML attributes that XmlSerializer reads
' from and writes to a single element of this type. Every value sits in a private field behind a
' public read-write property with no logic in the accessors. Each Double is paired with a Boolean
' property whose name adds the Specified suffix: XmlSerializer checks that flag when writing and
' sets it when reading, so a Double reaches the XML only while its flag is True. mese has no such
' partner and is always written. Apart from mese there are 46 Double/flag pairs, and no value is
' checked against any other.
Imports System.Xml.Serialization

Namespace CENED_2_0

''' <summary>
''' The XmlType namespace is the XML namespace of this type where it appears inside other serialized
''' types. Because no attribute below sets a Form, attributes are written unqualified, e.g. mese="3"
''' with no prefix. Serializable lets formatters that copy private fields capture each flag along
''' with its value. DebuggerStepThrough makes the debugger step over these accessors, so a value set
''' during loading is easier to inspect after Deserialize returns.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/calcolo")>  _
Public Class risultatiCentraleTermicaMensiliType
    
    ''' <summary>
    ''' This Integer attribute has no Specified partner, so it is always emitted; a new instance
    ''' writes mese="0". When reading, an absent attribute leaves 0, and text that is not an integer
    ''' makes Deserialize throw an InvalidOperationException.
    ''' </summary>
    Private meseField As Integer
    
    ''' <summary>
    ''' Each Double field from here on has a Boolean on the next line. Both start at the language
    ''' defaults, 0.0 and False, so a new instance writes only mese until a caller turns flags on.
    ''' </summary>
    Private e_h_del_gas_naturaleField As Double
    
    ''' <summary>
    ''' This is the backing store for e_h_del_gas_naturaleSpecified. While it stays False the
    ''' attribute is left out even if the Double beside it is non-zero.
    ''' </summary>
    Private e_h_del_gas_naturaleFieldSpecified As Boolean
    
    Private e_w_del_gas_naturaleField As Double
    
    Private e_w_del_gas_naturaleFieldSpecified As Boolean
    
    Private e_h_del_gplField As Double
    
    Private e_h_del_gplFieldSpecified As Boolean
    
    Private e_w_del_gplField As Double
    
    Private e_w_del_gplFieldSpecified As Boolean
    
    Private e_h_del_gasolioField As Double
    
    Private e_h_del_gasolioFieldSpecified As Boolean
    
    Private e_w_del_gasolioField As Double
    
    Private e_w_del_gasolioFieldSpecified As Boolean
    
    Private e_h_del_olioField As Double
    
    Private e_h_del_olioFieldSpecified As Boolean
    
    Private e_w_del_olioField As Double
    
    Private e_w_del_olioFieldSpecified As Boolean
    
    Private e_h_del_carboneField As Double
    
    Private e_h_del_carboneFieldSpecified As Boolean
    
    Private e_w_del_carboneField As Double
    
    Private e_w_del_carboneFieldSpecified As Boolean
    
    Private e_h_del_biomassa_solidaField As Double
    
    Private e_h_del_biomassa_solidaFieldSpecified As Boolean
    
    Private e_w_del_biomassa_solidaField As Double
    
    Private e_w_del_biomassa_solidaFieldSpecified As Boolean
    
    Private e_h_del_biomassa_liquidaField As Double
    
    Private e_h_del_biomassa_liquidaFieldSpecified As Boolean
    
    Private e_w_del_biomassa_liquidaField As Double
    
    Private e_w_del_biomassa_liquidaFieldSpecified As Boolean
    
    ''' <summary>
    ''' The e_h_ and e_w_ fields repeat the same carrier names in pairs. Renaming a private field
    ''' here does not change the XML, because XmlSerializer works only through the public properties
    ''' below.
    ''' </summary>
    Private e_h_del_energia_elettricaField As Double
    
    Private e_h_del_energia_elettricaFieldSpecified As Boolean
    
    Private e_w_del_energia_elettricaField As Double
    
    Private e_w_del_energia_elettricaFieldSpecified As Boolean
    
    Private e_h_del_teleriscaldamentoField As Double
    
    Private e_h_del_teleriscaldamentoFieldSpecified As Boolean
    
    Private e_w_del_teleriscaldamentoField As Double
    
    Private e_w_del_teleriscaldamentoFieldSpecified As Boolean
    
    Private e_h_del_teleraffrescamentoField As Double
    
    Private e_h_del_teleraffrescamentoFieldSpecified As Boolean
    
    Private e_w_del_teleraffrescamentoField As Double
    
    Private e_w_del_teleraffrescamentoFieldSpecified As Boolean
    
    Private e_h_del_rsuField As Double
    
    Private e_h_del_rsuFieldSpecified As Boolean
    
    Private e_w_del_rsuField As Double
    
    Private e_w_del_rsuFieldSpecified As Boolean
    
    Private e_h_del_solaretermicoField As Double
    
    Private e_h_del_solaretermicoFieldSpecified As Boolean
    
    Private e_w_del_solaretermicoField As Double
    
    Private e_w_del_solaretermicoFieldSpecified As Boolean
    
    Private e_h_del_fotovoltaico_eolicoField As Double
    
    Private e_h_del_fotovoltaico_eolicoFieldSpecified As Boolean
    
    Private e_w_del_fotovoltaico_eolicoField As Double
    
    Private e_w_del_fotovoltaico_eolicoFieldSpecified As Boolean
    
    Private e_h_del_calore_esterno_free_coolingField As Double
    
    Private e_h_del_calore_esterno_free_coolingFieldSpecified As Boolean
    
    Private e_w_del_calore_esterno_free_coolingField As Double
    
    Private e_w_del_calore_esterno_free_coolingFieldSpecified As Boolean
    
    Private e_h_del_calore_esterno_pompeField As Double
    
    Private e_h_del_calore_esterno_pompeFieldSpecified As Boolean
    
    Private e_w_del_calore_esterno_pompeField As Double
    
    Private e_w_del_calore_esterno_pompeFieldSpecified As Boolean
    
    ''' <summary>
    ''' The e_el_ group has eight carriers, against fifteen in the e_h_/e_w_ groups, and each field
    ''' has its own flag, independent of the e_h_/e_w_ flags for the same carrier.
    ''' </summary>
    Private e_el_del_gas_naturaleField As Double
    
    Private e_el_del_gas_naturaleFieldSpecified As Boolean
    
    Private e_el_del_gplField As Double
    
    Private e_el_del_gplFieldSpecified As Boolean
    
    Private e_el_del_gasolioField As Double
    
    Private e_el_del_gasolioFieldSpecified As Boolean
    
    Private e_el_del_olioField As Double
    
    Private e_el_del_olioFieldSpecified As Boolean
    
    Private e_el_del_carboneField As Double
    
    Private e_el_del_carboneFieldSpecified As Boolean
    
    Private e_el_del_biomassa_solidaField As Double
    
    Private e_el_del_biomassa_solidaFieldSpecified As Boolean
    
    Private e_el_del_biomassa_liquidaField As Double
    
    Private e_el_del_biomassa_liquidaFieldSpecified As Boolean
    
    Private e_el_del_energia_elettricaField As Double
    
    Private e_el_del_energia_elettricaFieldSpecified As Boolean
    
    ''' <summary>
    ''' The fields from here to the end are not tied to a carrier. No range is enforced on any of
    ''' them: negative numbers, NaN and infinities are stored as given and written by XmlConvert as
    ''' text such as -1.5, NaN or INF.
    ''' </summary>
    Private theta_g_f_avField As Double
    
    Private theta_g_f_avFieldSpecified As Boolean
    
    Private theta_g_r_avField As Double
    
    Private theta_g_r_avFieldSpecified As Boolean
    
    Private theta_g_avField As Double
    
    Private theta_g_avFieldSpecified As Boolean
    
    ''' <summary>
    ''' m_g_punto is stored as a raw Double with no unit conversion or scaling anywhere in the
    ''' class.
    ''' </summary>
    Private m_g_puntoField As Double
    
    Private m_g_puntoFieldSpecified As Boolean
    
    ''' <summary>
    ''' w_hps_out and w_hps_out_ren are separate fields; neither is computed from the other here.
    ''' </summary>
    Private w_hps_outField As Double
    
    Private w_hps_outFieldSpecified As Boolean
    
    Private w_hps_out_renField As Double
    
    Private w_hps_out_renFieldSpecified As Boolean
    
    ''' <summary>
    ''' The last two pairs follow the same default rule: 0.0 and False until set.
    ''' </summary>
    Private fh_ct_sdField As Double
    
    Private fh_ct_sdFieldSpecified As Boolean
    
    Private fw_ct_sdField As Double
    
    Private fw_ct_sdFieldSpecified As Boolean
    
    ''' <summary>
    ''' No AttributeName is given, so the attribute name is exactly the property name. Renaming this
    ''' property changes the XML that other readers expect, and the same holds for every property
    ''' below.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer formats the Double through XmlConvert, which uses the invariant culture and a
    ''' round-trip format, so 1234.5 is written as 1234.5 whatever the machine's decimal separator.
    ''' It is written only while e_h_del_gas_naturaleSpecified is True.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_gas_naturale() As Double
        Get
            Return Me.e_h_del_gas_naturaleField
        End Get
        Set
            Me.e_h_del_gas_naturaleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag out of the XML. XmlSerializer still finds it by its name, the
    ''' property name plus Specified, and sets it True when the e_h_del_gas_naturale attribute is
    ''' present. After loading, False therefore means the attribute was missing, not that it held
    ''' zero.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_gas_naturaleSpecified() As Boolean
        Get
            Return Me.e_h_del_gas_naturaleFieldSpecified
        End Get
        Set
            Me.e_h_del_gas_naturaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Worked case: set e_w_del_gas_naturale to 0 and leave its flag False, and no attribute is
    ''' written. Set the flag True, and e_w_del_gas_naturale="0" is written. Both cases read back as
    ''' 0.0 in the Double, so only the flag tells them apart.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_gas_naturale() As Double
        Get
            Return Me.e_w_del_gas_naturaleField
        End Get
        Set
            Me.e_w_del_gas_naturaleField = value
        End Set
    End Property
    
    ''' <summary>
    ''' The setter must stay public. XmlSerializer fills a Specified member only when it can write
    ''' to it; a read-only flag would be used only when writing, and a loaded object would report
    ''' the attribute as absent.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_gas_naturaleSpecified() As Boolean
        Get
            Return Me.e_w_del_gas_naturaleFieldSpecified
        End Get
        Set
            Me.e_w_del_gas_naturaleFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' When a new value is added by copying a pair, both attributes are needed: XmlAttribute on the
    ''' Double and XmlIgnore on the flag. Without XmlIgnore, the flag would be serialized as a child
    ''' element of its own.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_gpl() As Double
        Get
            Return Me.e_h_del_gplField
        End Get
        Set
            Me.e_h_del_gplField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_gplSpecified() As Boolean
        Get
            Return Me.e_h_del_gplFieldSpecified
        End Get
        Set
            Me.e_h_del_gplFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_gpl() As Double
        Get
            Return Me.e_w_del_gplField
        End Get
        Set
            Me.e_w_del_gplField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_gplSpecified() As Boolean
        Get
            Return Me.e_w_del_gplFieldSpecified
        End Get
        Set
            Me.e_w_del_gplFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The accessors do no conversion or validation, so the value read back is exactly the Double
    ''' parsed from the attribute text. Because the text is in round-trip form, 0.1 written out
    ''' reloads as the same 0.1.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_gasolio() As Double
        Get
            Return Me.e_h_del_gasolioField
        End Get
        Set
            Me.e_h_del_gasolioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_gasolioSpecified() As Boolean
        Get
            Return Me.e_h_del_gasolioFieldSpecified
        End Get
        Set
            Me.e_h_del_gasolioFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_gasolio() As Double
        Get
            Return Me.e_w_del_gasolioField
        End Get
        Set
            Me.e_w_del_gasolioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_gasolioSpecified() As Boolean
        Get
            Return Me.e_w_del_gasolioFieldSpecified
        End Get
        Set
            Me.e_w_del_gasolioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' A duplicate attribute name on one element is rejected by the XML reader before any setter
    ''' runs, so each property is assigned at most once per element during loading.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_olio() As Double
        Get
            Return Me.e_h_del_olioField
        End Get
        Set
            Me.e_h_del_olioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_olioSpecified() As Boolean
        Get
            Return Me.e_h_del_olioFieldSpecified
        End Get
        Set
            Me.e_h_del_olioFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_olio() As Double
        Get
            Return Me.e_w_del_olioField
        End Get
        Set
            Me.e_w_del_olioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_olioSpecified() As Boolean
        Get
            Return Me.e_w_del_olioFieldSpecified
        End Get
        Set
            Me.e_w_del_olioFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Attribute text that is not a valid xs:double, such as 3,5 with a comma, makes Deserialize
    ''' throw. No partly filled object is returned to the caller in that case.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_carbone() As Double
        Get
            Return Me.e_h_del_carboneField
        End Get
        Set
            Me.e_h_del_carboneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_carboneSpecified() As Boolean
        Get
            Return Me.e_h_del_carboneFieldSpecified
        End Get
        Set
            Me.e_h_del_carboneFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_carbone() As Double
        Get
            Return Me.e_w_del_carboneField
        End Get
        Set
            Me.e_w_del_carboneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_carboneSpecified() As Boolean
        Get
            Return Me.e_w_del_carboneFieldSpecified
        End Get
        Set
            Me.e_w_del_carboneFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Setting this Double never changes its flag. Code that fills the object must set
    ''' e_h_del_biomassa_solidaSpecified to True as a separate step, or the value is dropped when
    ''' the object is written.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_biomassa_solida() As Double
        Get
            Return Me.e_h_del_biomassa_solidaField
        End Get
        Set
            Me.e_h_del_biomassa_solidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_biomassa_solidaSpecified() As Boolean
        Get
            Return Me.e_h_del_biomassa_solidaFieldSpecified
        End Get
        Set
            Me.e_h_del_biomassa_solidaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_biomassa_solida() As Double
        Get
            Return Me.e_w_del_biomassa_solidaField
        End Get
        Set
            Me.e_w_del_biomassa_solidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_biomassa_solidaSpecified() As Boolean
        Get
            Return Me.e_w_del_biomassa_solidaFieldSpecified
        End Get
        Set
            Me.e_w_del_biomassa_solidaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_biomassa_liquida() As Double
        Get
            Return Me.e_h_del_biomassa_liquidaField
        End Get
        Set
            Me.e_h_del_biomassa_liquidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_biomassa_liquidaSpecified() As Boolean
        Get
            Return Me.e_h_del_biomassa_liquidaFieldSpecified
        End Get
        Set
            Me.e_h_del_biomassa_liquidaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_biomassa_liquida() As Double
        Get
            Return Me.e_w_del_biomassa_liquidaField
        End Get
        Set
            Me.e_w_del_biomassa_liquidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_biomassa_liquidaSpecified() As Boolean
        Get
            Return Me.e_w_del_biomassa_liquidaFieldSpecified
        End Get
        Set
            Me.e_w_del_biomassa_liquidaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' energia_elettrica appears in all three groups, e_h_, e_w_ and e_el_, each with its own field
    ''' and flag, so setting one does not touch the others.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_energia_elettrica() As Double
        Get
            Return Me.e_h_del_energia_elettricaField
        End Get
        Set
            Me.e_h_del_energia_elettricaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_energia_elettricaSpecified() As Boolean
        Get
            Return Me.e_h_del_energia_elettricaFieldSpecified
        End Get
        Set
            Me.e_h_del_energia_elettricaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_energia_elettrica() As Double
        Get
            Return Me.e_w_del_energia_elettricaField
        End Get
        Set
            Me.e_w_del_energia_elettricaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_energia_elettricaSpecified() As Boolean
        Get
            Return Me.e_w_del_energia_elettricaFieldSpecified
        End Get
        Set
            Me.e_w_del_energia_elettricaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' This pair and the six after it are the seven carriers with e_h_/e_w_ values but no e_el_
    ''' counterpart.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_teleriscaldamento() As Double
        Get
            Return Me.e_h_del_teleriscaldamentoField
        End Get
        Set
            Me.e_h_del_teleriscaldamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_teleriscaldamentoSpecified() As Boolean
        Get
            Return Me.e_h_del_teleriscaldamentoFieldSpecified
        End Get
        Set
            Me.e_h_del_teleriscaldamentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_teleriscaldamento() As Double
        Get
            Return Me.e_w_del_teleriscaldamentoField
        End Get
        Set
            Me.e_w_del_teleriscaldamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_teleriscaldamentoSpecified() As Boolean
        Get
            Return Me.e_w_del_teleriscaldamentoFieldSpecified
        End Get
        Set
            Me.e_w_del_teleriscaldamentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_teleraffrescamento() As Double
        Get
            Return Me.e_h_del_teleraffrescamentoField
        End Get
        Set
            Me.e_h_del_teleraffrescamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_teleraffrescamentoSpecified() As Boolean
        Get
            Return Me.e_h_del_teleraffrescamentoFieldSpecified
        End Get
        Set
            Me.e_h_del_teleraffrescamentoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_teleraffrescamento() As Double
        Get
            Return Me.e_w_del_teleraffrescamentoField
        End Get
        Set
            Me.e_w_del_teleraffrescamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_teleraffrescamentoSpecified() As Boolean
        Get
            Return Me.e_w_del_teleraffrescamentoFieldSpecified
        End Get
        Set
            Me.e_w_del_teleraffrescamentoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer skips an attribute in the input that matches no property here, raising its
    ''' UnknownAttribute event if a handler is attached. A misspelled name in the data therefore
    ''' loads as absent, with the flag False, rather than failing.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_rsu() As Double
        Get
            Return Me.e_h_del_rsuField
        End Get
        Set
            Me.e_h_del_rsuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_rsuSpecified() As Boolean
        Get
            Return Me.e_h_del_rsuFieldSpecified
        End Get
        Set
            Me.e_h_del_rsuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_rsu() As Double
        Get
            Return Me.e_w_del_rsuField
        End Get
        Set
            Me.e_w_del_rsuField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_rsuSpecified() As Boolean
        Get
            Return Me.e_w_del_rsuFieldSpecified
        End Get
        Set
            Me.e_w_del_rsuFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_solaretermico() As Double
        Get
            Return Me.e_h_del_solaretermicoField
        End Get
        Set
            Me.e_h_del_solaretermicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_solaretermicoSpecified() As Boolean
        Get
            Return Me.e_h_del_solaretermicoFieldSpecified
        End Get
        Set
            Me.e_h_del_solaretermicoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_solaretermico() As Double
        Get
            Return Me.e_w_del_solaretermicoField
        End Get
        Set
            Me.e_w_del_solaretermicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_solaretermicoSpecified() As Boolean
        Get
            Return Me.e_w_del_solaretermicoFieldSpecified
        End Get
        Set
            Me.e_w_del_solaretermicoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_fotovoltaico_eolico() As Double
        Get
            Return Me.e_h_del_fotovoltaico_eolicoField
        End Get
        Set
            Me.e_h_del_fotovoltaico_eolicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_fotovoltaico_eolicoSpecified() As Boolean
        Get
            Return Me.e_h_del_fotovoltaico_eolicoFieldSpecified
        End Get
        Set
            Me.e_h_del_fotovoltaico_eolicoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_fotovoltaico_eolico() As Double
        Get
            Return Me.e_w_del_fotovoltaico_eolicoField
        End Get
        Set
            Me.e_w_del_fotovoltaico_eolicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_fotovoltaico_eolicoSpecified() As Boolean
        Get
            Return Me.e_w_del_fotovoltaico_eolicoFieldSpecified
        End Get
        Set
            Me.e_w_del_fotovoltaico_eolicoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The e_h_ and e_w_ values of one carrier are stored apart and the class never combines them.
    ''' A caller that needs, for example, 120.0 + 30.0 = 150.0 for this carrier must read both
    ''' properties and check both flags.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_calore_esterno_free_cooling() As Double
        Get
            Return Me.e_h_del_calore_esterno_free_coolingField
        End Get
        Set
            Me.e_h_del_calore_esterno_free_coolingField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_calore_esterno_free_coolingSpecified() As Boolean
        Get
            Return Me.e_h_del_calore_esterno_free_coolingFieldSpecified
        End Get
        Set
            Me.e_h_del_calore_esterno_free_coolingFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_calore_esterno_free_cooling() As Double
        Get
            Return Me.e_w_del_calore_esterno_free_coolingField
        End Get
        Set
            Me.e_w_del_calore_esterno_free_coolingField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_calore_esterno_free_coolingSpecified() As Boolean
        Get
            Return Me.e_w_del_calore_esterno_free_coolingFieldSpecified
        End Get
        Set
            Me.e_w_del_calore_esterno_free_coolingFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_h_del_calore_esterno_pompe() As Double
        Get
            Return Me.e_h_del_calore_esterno_pompeField
        End Get
        Set
            Me.e_h_del_calore_esterno_pompeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_h_del_calore_esterno_pompeSpecified() As Boolean
        Get
            Return Me.e_h_del_calore_esterno_pompeFieldSpecified
        End Get
        Set
            Me.e_h_del_calore_esterno_pompeFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_w_del_calore_esterno_pompe() As Double
        Get
            Return Me.e_w_del_calore_esterno_pompeField
        End Get
        Set
            Me.e_w_del_calore_esterno_pompeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_w_del_calore_esterno_pompeSpecified() As Boolean
        Get
            Return Me.e_w_del_calore_esterno_pompeFieldSpecified
        End Get
        Set
            Me.e_w_del_calore_esterno_pompeFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' First of the e_el_ group. Its flag works on its own, so a record may carry
    ''' e_h_del_gas_naturale without e_el_del_gas_naturale, or the reverse.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_gas_naturale() As Double
        Get
            Return Me.e_el_del_gas_naturaleField
        End Get
        Set
            Me.e_el_del_gas_naturaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_gas_naturaleSpecified() As Boolean
        Get
            Return Me.e_el_del_gas_naturaleFieldSpecified
        End Get
        Set
            Me.e_el_del_gas_naturaleFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_gpl() As Double
        Get
            Return Me.e_el_del_gplField
        End Get
        Set
            Me.e_el_del_gplField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_gplSpecified() As Boolean
        Get
            Return Me.e_el_del_gplFieldSpecified
        End Get
        Set
            Me.e_el_del_gplFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_gasolio() As Double
        Get
            Return Me.e_el_del_gasolioField
        End Get
        Set
            Me.e_el_del_gasolioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_gasolioSpecified() As Boolean
        Get
            Return Me.e_el_del_gasolioFieldSpecified
        End Get
        Set
            Me.e_el_del_gasolioFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_olio() As Double
        Get
            Return Me.e_el_del_olioField
        End Get
        Set
            Me.e_el_del_olioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_olioSpecified() As Boolean
        Get
            Return Me.e_el_del_olioFieldSpecified
        End Get
        Set
            Me.e_el_del_olioFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_carbone() As Double
        Get
            Return Me.e_el_del_carboneField
        End Get
        Set
            Me.e_el_del_carboneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_carboneSpecified() As Boolean
        Get
            Return Me.e_el_del_carboneFieldSpecified
        End Get
        Set
            Me.e_el_del_carboneFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_biomassa_solida() As Double
        Get
            Return Me.e_el_del_biomassa_solidaField
        End Get
        Set
            Me.e_el_del_biomassa_solidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_biomassa_solidaSpecified() As Boolean
        Get
            Return Me.e_el_del_biomassa_solidaFieldSpecified
        End Get
        Set
            Me.e_el_del_biomassa_solidaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_biomassa_liquida() As Double
        Get
            Return Me.e_el_del_biomassa_liquidaField
        End Get
        Set
            Me.e_el_del_biomassa_liquidaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_biomassa_liquidaSpecified() As Boolean
        Get
            Return Me.e_el_del_biomassa_liquidaFieldSpecified
        End Get
        Set
            Me.e_el_del_biomassa_liquidaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Last carrier with an e_el_ value; the properties after it are not tied to a carrier.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_del_energia_elettrica() As Double
        Get
            Return Me.e_el_del_energia_elettricaField
        End Get
        Set
            Me.e_el_del_energia_elettricaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_del_energia_elettricaSpecified() As Boolean
        Get
            Return Me.e_el_del_energia_elettricaFieldSpecified
        End Get
        Set
            Me.e_el_del_energia_elettricaFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer assigns attributes in the order it meets them, so no setter may rely on
    ''' another property already being set. These plain setters keep that rule, and any logic added
    ''' to them would have to keep it too.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_g_f_av() As Double
        Get
            Return Me.theta_g_f_avField
        End Get
        Set
            Me.theta_g_f_avField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_g_f_avSpecified() As Boolean
        Get
            Return Me.theta_g_f_avFieldSpecified
        End Get
        Set
            Me.theta_g_f_avFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_g_r_av() As Double
        Get
            Return Me.theta_g_r_avField
        End Get
        Set
            Me.theta_g_r_avField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_g_r_avSpecified() As Boolean
        Get
            Return Me.theta_g_r_avFieldSpecified
        End Get
        Set
            Me.theta_g_r_avFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property theta_g_av() As Double
        Get
            Return Me.theta_g_avField
        End Get
        Set
            Me.theta_g_avField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property theta_g_avSpecified() As Boolean
        Get
            Return Me.theta_g_avFieldSpecified
        End Get
        Set
            Me.theta_g_avFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' As with every Double here, reading back gives exactly the number that was written; the class
    ''' applies no rounding.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property m_g_punto() As Double
        Get
            Return Me.m_g_puntoField
        End Get
        Set
            Me.m_g_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property m_g_puntoSpecified() As Boolean
        Get
            Return Me.m_g_puntoFieldSpecified
        End Get
        Set
            Me.m_g_puntoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' w_hps_out has its own flag, independent of w_hps_out_renSpecified, so either one can be
    ''' written without the other.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_hps_out() As Double
        Get
            Return Me.w_hps_outField
        End Get
        Set
            Me.w_hps_outField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_hps_outSpecified() As Boolean
        Get
            Return Me.w_hps_outFieldSpecified
        End Get
        Set
            Me.w_hps_outFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_hps_out_ren() As Double
        Get
            Return Me.w_hps_out_renField
        End Get
        Set
            Me.w_hps_out_renField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_hps_out_renSpecified() As Boolean
        Get
            Return Me.w_hps_out_renFieldSpecified
        End Get
        Set
            Me.w_hps_out_renFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' fh_ct_sd is written only while fh_ct_sdSpecified is True. A caller that sets it to 0.0 on
    ''' purpose must still set the flag, or the zero is dropped from the output.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fh_ct_sd() As Double
        Get
            Return Me.fh_ct_sdField
        End Get
        Set
            Me.fh_ct_sdField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fh_ct_sdSpecified() As Boolean
        Get
            Return Me.fh_ct_sdFieldSpecified
        End Get
        Set
            Me.fh_ct_sdFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property fw_ct_sd() As Double
        Get
            Return Me.fw_ct_sdField
        End Get
        Set
            Me.fw_ct_sdField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This is the last flag, and the class ends with no constructor. XmlSerializer creates
    ''' instances through the implicit parameterless constructor, so every field starts at its
    ''' default before any attribute is read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property fw_ct_sdSpecified() As Boolean
        Get
            Return Me.fw_ct_sdFieldSpecified
        End Get
        Set
            Me.fw_ct_sdFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
