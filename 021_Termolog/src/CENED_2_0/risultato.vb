' Maps calculation results onto XML through the .NET XmlSerializer. One class holds the results of
' a thermal plant: a list of monthly child elements, a nested generators element and a few numeric
' attributes. The other class holds one month of electrical plant results as a flat set of numeric
' attributes. Every member is a plain get/set pair over a private field, so nothing here computes,
' checks or converts a value. Most numeric attributes have a companion Boolean ending in Specified
' that decides whether the attribute is written and records whether it was read, so callers must
' set each value together with its flag.
Imports Termolog.CENED_2_0
Imports System.Xml.Serialization
Imports System.Xml

Namespace CENED_2_0
    ''' <summary>
    ''' XmlType assigns this type to the calculation namespace named in the attribute, and
    ''' XmlSerializer uses that namespace for the type's child elements. Serializable lets the
    ''' runtime serializers copy the private fields. DebuggerStepThrough makes the debugger step
    ''' over these accessors instead of into them.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>
    Public Class risultatiCentraleTermicaType

        ''' <summary>
        ''' Holds the monthly results as an array. When the field is Nothing or an empty array, no
        ''' risultatiMensili elements are written. Callers reading it after deserialization should
        ''' check for Nothing before looping over it.
        ''' </summary>
        Private risultatiMensiliField() As risultatiCentraleTermicaMensiliType

        ''' <summary>
        ''' A single nested object that is written as one child element; when it is Nothing, the
        ''' serializer leaves the element out entirely.
        ''' </summary>
        Private risultatiGeneratoriField As risultatiGeneratoriType

        ''' <summary>
        ''' A plain integer with no companion flag, so it has no way to be marked absent.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Each later Double or Integer field in this class is paired with a Specified Boolean, as
        ''' this one is. A new instance starts every value at zero and every flag at False, so it
        ''' writes none of these attributes until the flags are set.
        ''' </summary>
        Private phi_gnField As Double

        ''' <summary>
        ''' Stays False unless a caller sets it, or the serializer finds a phi_gn attribute while
        ''' reading a document.
        ''' </summary>
        Private phi_gnFieldSpecified As Boolean

        Private qgn_amb_spf_hField As Double

        Private qgn_amb_spf_hFieldSpecified As Boolean

        Private qgn_amb_spf_wField As Double

        Private qgn_amb_spf_wFieldSpecified As Boolean

        ''' <summary>
        ''' Held as Integer, unlike the Double attributes around it, so the attribute text in a
        ''' document must be a whole number.
        ''' </summary>
        Private valutazione_hField As Integer

        Private valutazione_hFieldSpecified As Boolean

        Private valutazione_wField As Integer

        Private valutazione_wFieldSpecified As Boolean

        ''' <summary>
        ''' Follows the same value-and-flag pairing as the other numeric attributes of this class.
        ''' </summary>
        Private fField As Double

        Private fFieldSpecified As Boolean


        ''' <summary>
        ''' XmlElement with an explicit name writes each array item as its own risultatiMensili
        ''' element, directly under the parent, with no wrapper element, in array order. For
        ''' example, an array of twelve items produces twelve sibling elements with that name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
        Public Property risultatiMensili() As risultatiCentraleTermicaMensiliType()
            Get
                ' Returns the stored array reference itself, so changing an item through the
                ' result changes this object too. To replace the whole set, assign a new array
                ' through the setter.
                Return Me.risultatiMensiliField
            End Get
            Set
                Me.risultatiMensiliField = Value
            End Set
        End Property


        ''' <summary>
        ''' This property has no XML attribute on it, so the serializer writes it as a child element
        ''' named after the property. Because members are emitted in declaration order, that element
        ''' comes after the monthly elements.
        ''' </summary>
        Public Property risultatiGeneratori() As risultatiGeneratoriType
            Get
                Return Me.risultatiGeneratoriField
            End Get
            Set
                Me.risultatiGeneratoriField = Value
            End Set
        End Property


        ''' <summary>
        ''' Because it has no Specified companion, the serializer always writes it, as id="0" when
        ''' it was never set. Reading a document without an id attribute also leaves it 0, so an
        ''' explicit zero cannot be told apart from a missing attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = Value
            End Set
        End Property


        ''' <summary>
        ''' Doubles are written in invariant form through XmlConvert, so 12.5 becomes "12.5"
        ''' whatever the machine's regional settings. The attribute is written only when
        ''' phi_gnSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property phi_gn() As Double
            Get
                Return Me.phi_gnField
            End Get
            Set
                Me.phi_gnField = Value
            End Set
        End Property


        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML, while the serializer still finds it by name, as
        ''' the property name plus Specified. If either member is renamed that link is lost, and
        ''' phi_gn is then written on every call.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property phi_gnSpecified As Boolean
            Get
                Return Me.phi_gnFieldSpecified
            End Get
            Set
                ' Worked case: setting phi_gn to 3.2 and leaving this flag False produces XML with
                ' no phi_gn attribute. Reading that XML back gives phi_gn equal to 0, with the
                ' flag still False.
                Me.phi_gnFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Written only when qgn_amb_spf_hSpecified is True; assigning a number here does not set
        ''' that flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qgn_amb_spf_h() As Double
            Get
                Return Me.qgn_amb_spf_hField
            End Get
            Set
                Me.qgn_amb_spf_hField = Value
            End Set
        End Property


        ''' <summary>
        ''' The serializer sets this to True when the qgn_amb_spf_h attribute appears in the input.
        ''' It is the only way to tell a stored 0 from a value that was never supplied.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property qgn_amb_spf_hSpecified As Boolean
            Get
                Return Me.qgn_amb_spf_hFieldSpecified
            End Get
            Set
                Me.qgn_amb_spf_hFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Same pattern as qgn_amb_spf_h: the number and its flag must be set together for the
        ''' attribute to appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property qgn_amb_spf_w() As Double
            Get
                Return Me.qgn_amb_spf_wField
            End Get
            Set
                Me.qgn_amb_spf_wField = Value
            End Set
        End Property


        ''' <summary>
        ''' False on a fresh instance, so qgn_amb_spf_w is left out of the XML until a caller sets
        ''' this to True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property qgn_amb_spf_wSpecified As Boolean
            Get
                Return Me.qgn_amb_spf_wFieldSpecified
            End Get
            Set
                Me.qgn_amb_spf_wFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Parsed as a 32-bit integer. Text such as "2.5", or a number beyond the Int32 range,
        ''' makes deserialization throw rather than round or clamp the value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property valutazione_h() As Integer
            Get
                Return Me.valutazione_hField
            End Get
            Set
                Me.valutazione_hField = Value
            End Set
        End Property


        ''' <summary>
        ''' Controls whether valutazione_h is written, in the same way the Double flags control
        ''' their attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property valutazione_hSpecified As Boolean
            Get
                Return Me.valutazione_hFieldSpecified
            End Get
            Set
                Me.valutazione_hFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Parsed with the same integer rules as valutazione_h, so fractional text in the document
        ''' is rejected.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property valutazione_w() As Integer
            Get
                Return Me.valutazione_wField
            End Get
            Set
                Me.valutazione_wField = Value
            End Set
        End Property


        ''' <summary>
        ''' True after reading only if the document carried a valutazione_w attribute; otherwise it
        ''' stays False and valutazione_w stays 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property valutazione_wSpecified As Boolean
            Get
                Return Me.valutazione_wFieldSpecified
            End Get
            Set
                Me.valutazione_wFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Written like the other Doubles. The special values come out as NaN, INF or -INF, and the
        ''' serializer accepts those same spellings when reading.
        ''' </summary>
        <System.Xml.Serialization.XmlAttribute()>
        Public Property f() As Double
            Get
                Return Me.fField
            End Get
            Set
                Me.fField = Value
            End Set
        End Property


        ''' <summary>
        ''' The last flag of the class. Like the others, it must be True for f to be emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property fSpecified As Boolean
            Get
                Return Me.fFieldSpecified
            End Get
            Set
                Me.fFieldSpecified = Value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds one month of electrical plant results entirely as XML attributes, with no child
    ''' elements. Every Double has its own Specified flag, so a single month element can carry any
    ''' subset of the values. The type is assigned to the same namespace as the thermal plant class.
    ''' </summary>
    <System.SerializableAttribute(),
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>
    Public Class risultatiCentraleElettricaMensiliType

        ''' <summary>
        ''' The month number, with no Specified flag. It is always written and defaults to 0. No
        ''' range check is made, so nothing here rejects values outside 1 to 12.
        ''' </summary>
        Private meseField As Integer

        ''' <summary>
        ''' The fields come in groups by suffix. The _iu, _exp and _del groups each open with a
        ''' single e_ total and then six entries carrying the letters h, w, v, c, l and t in that
        ''' order. The _fv and _wd groups hold only the six lettered entries. The _hps suffix has
        ''' two six-entry runs, one with an f prefix and one with an e prefix.
        ''' </summary>
        Private e_el_iuField As Double

        Private e_el_iuFieldSpecified As Boolean

        Private e_el_h_iuField As Double

        Private e_el_h_iuFieldSpecified As Boolean

        Private e_el_w_iuField As Double

        Private e_el_w_iuFieldSpecified As Boolean

        Private e_el_v_iuField As Double

        Private e_el_v_iuFieldSpecified As Boolean

        Private e_el_c_iuField As Double

        Private e_el_c_iuFieldSpecified As Boolean

        Private e_el_l_iuField As Double

        Private e_el_l_iuFieldSpecified As Boolean

        Private e_el_t_iuField As Double

        Private e_el_t_iuFieldSpecified As Boolean

        ''' <summary>
        ''' The _exp group mirrors the _iu group field for field, with the same
        ''' total-then-six-letters layout.
        ''' </summary>
        Private e_el_expField As Double

        Private e_el_expFieldSpecified As Boolean

        Private e_el_h_expField As Double

        Private e_el_h_expFieldSpecified As Boolean

        Private e_el_w_expField As Double

        Private e_el_w_expFieldSpecified As Boolean

        Private e_el_v_expField As Double

        Private e_el_v_expFieldSpecified As Boolean

        Private e_el_c_expField As Double

        Private e_el_c_expFieldSpecified As Boolean

        Private e_el_l_expField As Double

        Private e_el_l_expFieldSpecified As Boolean

        Private e_el_t_expField As Double

        Private e_el_t_expFieldSpecified As Boolean

        ''' <summary>
        ''' In the _del group, the letter moves into the prefix (eh_, ew_ and so on) after the total
        ''' e_el_del, so the name pattern differs from the _iu and _exp groups.
        ''' </summary>
        Private e_el_delField As Double

        Private e_el_delFieldSpecified As Boolean

        Private eh_el_delField As Double

        Private eh_el_delFieldSpecified As Boolean

        Private ew_el_delField As Double

        Private ew_el_delFieldSpecified As Boolean

        Private ev_el_delField As Double

        Private ev_el_delFieldSpecified As Boolean

        Private ec_el_delField As Double

        Private ec_el_delFieldSpecified As Boolean

        Private el_el_delField As Double

        Private el_el_delFieldSpecified As Boolean

        Private et_el_delField As Double

        Private et_el_delFieldSpecified As Boolean

        ''' <summary>
        ''' The _fv group has no total field of its own; it starts directly with the h entry.
        ''' </summary>
        Private eh_del_fvField As Double

        Private eh_del_fvFieldSpecified As Boolean

        Private ew_del_fvField As Double

        Private ew_del_fvFieldSpecified As Boolean

        Private ev_del_fvField As Double

        Private ev_del_fvFieldSpecified As Boolean

        Private ec_del_fvField As Double

        Private ec_del_fvFieldSpecified As Boolean

        Private el_del_fvField As Double

        Private el_del_fvFieldSpecified As Boolean

        Private et_del_fvField As Double

        Private et_del_fvFieldSpecified As Boolean

        ''' <summary>
        ''' The first _hps run uses an f prefix, while every other group in this class uses an e
        ''' prefix.
        ''' </summary>
        Private fh_el_hpsField As Double

        Private fh_el_hpsFieldSpecified As Boolean

        Private fw_el_hpsField As Double

        Private fw_el_hpsFieldSpecified As Boolean

        Private fv_el_hpsField As Double

        Private fv_el_hpsFieldSpecified As Boolean

        Private fc_el_hpsField As Double

        Private fc_el_hpsFieldSpecified As Boolean

        Private fl_el_hpsField As Double

        Private fl_el_hpsFieldSpecified As Boolean

        Private ft_el_hpsField As Double

        Private ft_el_hpsFieldSpecified As Boolean

        ''' <summary>
        ''' The second _hps run returns to the e prefix and shares the _hps suffix with the
        ''' f-prefixed run above it.
        ''' </summary>
        Private eh_del_hpsField As Double

        Private eh_del_hpsFieldSpecified As Boolean

        Private ew_del_hpsField As Double

        Private ew_del_hpsFieldSpecified As Boolean

        Private ev_del_hpsField As Double

        Private ev_del_hpsFieldSpecified As Boolean

        Private ec_del_hpsField As Double

        Private ec_del_hpsFieldSpecified As Boolean

        Private el_del_hpsField As Double

        Private el_del_hpsFieldSpecified As Boolean

        Private et_del_hpsField As Double

        Private et_del_hpsFieldSpecified As Boolean

        ''' <summary>
        ''' The _wd group is the last group and repeats the six lettered entries without a total.
        ''' </summary>
        Private eh_del_wdField As Double

        Private eh_del_wdFieldSpecified As Boolean

        Private ew_del_wdField As Double

        Private ew_del_wdFieldSpecified As Boolean

        Private ev_del_wdField As Double

        Private ev_del_wdFieldSpecified As Boolean

        Private ec_del_wdField As Double

        Private ec_del_wdFieldSpecified As Boolean

        Private el_del_wdField As Double

        Private el_del_wdFieldSpecified As Boolean

        Private et_del_wdField As Double

        Private et_del_wdFieldSpecified As Boolean


        ''' <summary>
        ''' Declared first, so mese is the first attribute the serializer writes on each monthly
        ''' element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = Value
            End Set
        End Property


        ''' <summary>
        ''' Written only when e_el_iuSpecified is True. The serializer does not relate this total to
        ''' the six lettered _iu values, so each value is stored exactly as given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_iu() As Double
            Get
                Return Me.e_el_iuField
            End Get
            Set
                Me.e_el_iuField = Value
            End Set
        End Property


        ''' <summary>
        ''' Set to True by the serializer when e_el_iu is read from a document; a caller filling
        ''' this object for output must set it by hand.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_iuSpecified As Boolean
            Get
                Return Me.e_el_iuFieldSpecified
            End Get
            Set
                Me.e_el_iuFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The first lettered entry of the _iu group; its attribute name in the XML is the property
        ''' name, unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_h_iu() As Double
            Get
                Return Me.e_el_h_iuField
            End Get
            Set
                Me.e_el_h_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_h_iuSpecified As Boolean
            Get
                Return Me.e_el_h_iuFieldSpecified
            End Get
            Set
                Me.e_el_h_iuFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_w_iu() As Double
            Get
                Return Me.e_el_w_iuField
            End Get
            Set
                Me.e_el_w_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_w_iuSpecified As Boolean
            Get
                Return Me.e_el_w_iuFieldSpecified
            End Get
            Set
                Me.e_el_w_iuFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Example: assigning 0 here and setting e_el_v_iuSpecified to True writes e_el_v_iu="0".
        ''' Leaving the flag False omits the attribute altogether.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_v_iu() As Double
            Get
                Return Me.e_el_v_iuField
            End Get
            Set
                Me.e_el_v_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_v_iuSpecified As Boolean
            Get
                Return Me.e_el_v_iuFieldSpecified
            End Get
            Set
                Me.e_el_v_iuFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_c_iu() As Double
            Get
                Return Me.e_el_c_iuField
            End Get
            Set
                Me.e_el_c_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_c_iuSpecified As Boolean
            Get
                Return Me.e_el_c_iuFieldSpecified
            End Get
            Set
                Me.e_el_c_iuFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_l_iu() As Double
            Get
                Return Me.e_el_l_iuField
            End Get
            Set
                Me.e_el_l_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_l_iuSpecified As Boolean
            Get
                Return Me.e_el_l_iuFieldSpecified
            End Get
            Set
                Me.e_el_l_iuFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The last entry of the _iu group. The next property, e_el_exp, opens the _exp group.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_t_iu() As Double
            Get
                Return Me.e_el_t_iuField
            End Get
            Set
                Me.e_el_t_iuField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_t_iuSpecified As Boolean
            Get
                Return Me.e_el_t_iuFieldSpecified
            End Get
            Set
                Me.e_el_t_iuFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Total of the _exp group. Like every Double here, it is written only when its own flag is
        ''' True, whatever the lettered _exp values hold.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_exp() As Double
            Get
                Return Me.e_el_expField
            End Get
            Set
                Me.e_el_expField = Value
            End Set
        End Property


        ''' <summary>
        ''' Independent of e_el_iuSpecified; each attribute's presence is decided only by its own
        ''' flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_expSpecified As Boolean
            Get
                Return Me.e_el_expFieldSpecified
            End Get
            Set
                Me.e_el_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_h_exp() As Double
            Get
                Return Me.e_el_h_expField
            End Get
            Set
                Me.e_el_h_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_h_expSpecified As Boolean
            Get
                Return Me.e_el_h_expFieldSpecified
            End Get
            Set
                Me.e_el_h_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_w_exp() As Double
            Get
                Return Me.e_el_w_expField
            End Get
            Set
                Me.e_el_w_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_w_expSpecified As Boolean
            Get
                Return Me.e_el_w_expFieldSpecified
            End Get
            Set
                Me.e_el_w_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_v_exp() As Double
            Get
                Return Me.e_el_v_expField
            End Get
            Set
                Me.e_el_v_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_v_expSpecified As Boolean
            Get
                Return Me.e_el_v_expFieldSpecified
            End Get
            Set
                Me.e_el_v_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_c_exp() As Double
            Get
                Return Me.e_el_c_expField
            End Get
            Set
                Me.e_el_c_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_c_expSpecified As Boolean
            Get
                Return Me.e_el_c_expFieldSpecified
            End Get
            Set
                Me.e_el_c_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_l_exp() As Double
            Get
                Return Me.e_el_l_expField
            End Get
            Set
                Me.e_el_l_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_l_expSpecified As Boolean
            Get
                Return Me.e_el_l_expFieldSpecified
            End Get
            Set
                Me.e_el_l_expFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_t_exp() As Double
            Get
                Return Me.e_el_t_expField
            End Get
            Set
                Me.e_el_t_expField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_t_expSpecified As Boolean
            Get
                Return Me.e_el_t_expFieldSpecified
            End Get
            Set
                Me.e_el_t_expFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Total of the _del group. It is written immediately before eh_el_del because properties
        ''' are emitted in declaration order.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property e_el_del() As Double
            Get
                Return Me.e_el_delField
            End Get
            Set
                Me.e_el_delField = Value
            End Set
        End Property


        ''' <summary>
        ''' Governs e_el_del alone; setting it does not turn on any of the lettered _del flags.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property e_el_delSpecified As Boolean
            Get
                Return Me.e_el_delFieldSpecified
            End Get
            Set
                Me.e_el_delFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Its name follows the letter-in-prefix pattern of the _del group; the serializer binds it
        ''' to its flag purely through the name plus Specified.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eh_el_del() As Double
            Get
                Return Me.eh_el_delField
            End Get
            Set
                Me.eh_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eh_el_delSpecified As Boolean
            Get
                Return Me.eh_el_delFieldSpecified
            End Get
            Set
                Me.eh_el_delFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ew_el_del() As Double
            Get
                Return Me.ew_el_delField
            End Get
            Set
                Me.ew_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ew_el_delSpecified As Boolean
            Get
                Return Me.ew_el_delFieldSpecified
            End Get
            Set
                Me.ew_el_delFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ev_el_del() As Double
            Get
                Return Me.ev_el_delField
            End Get
            Set
                Me.ev_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ev_el_delSpecified As Boolean
            Get
                Return Me.ev_el_delFieldSpecified
            End Get
            Set
                Me.ev_el_delFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ec_el_del() As Double
            Get
                Return Me.ec_el_delField
            End Get
            Set
                Me.ec_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ec_el_delSpecified As Boolean
            Get
                Return Me.ec_el_delFieldSpecified
            End Get
            Set
                Me.ec_el_delFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property el_el_del() As Double
            Get
                Return Me.el_el_delField
            End Get
            Set
                Me.el_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property el_el_delSpecified As Boolean
            Get
                Return Me.el_el_delFieldSpecified
            End Get
            Set
                Me.el_el_delFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The last entry of the _del group; its attribute name is taken from the property name
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property et_el_del() As Double
            Get
                Return Me.et_el_delField
            End Get
            Set
                Me.et_el_delField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property et_el_delSpecified As Boolean
            Get
                Return Me.et_el_delFieldSpecified
            End Get
            Set
                Me.et_el_delFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Opens the _fv group. With no total before it, it directly follows et_el_del in the
        ''' written attribute order.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eh_del_fv() As Double
            Get
                Return Me.eh_del_fvField
            End Get
            Set
                Me.eh_del_fvField = Value
            End Set
        End Property


        ''' <summary>
        ''' False unless eh_del_fv was read from a document or set by a caller, so a month with no
        ''' _fv data writes none of these attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eh_del_fvSpecified As Boolean
            Get
                Return Me.eh_del_fvFieldSpecified
            End Get
            Set
                Me.eh_del_fvFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ew_del_fv() As Double
            Get
                Return Me.ew_del_fvField
            End Get
            Set
                Me.ew_del_fvField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ew_del_fvSpecified As Boolean
            Get
                Return Me.ew_del_fvFieldSpecified
            End Get
            Set
                Me.ew_del_fvFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ev_del_fv() As Double
            Get
                Return Me.ev_del_fvField
            End Get
            Set
                Me.ev_del_fvField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ev_del_fvSpecified As Boolean
            Get
                Return Me.ev_del_fvFieldSpecified
            End Get
            Set
                Me.ev_del_fvFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ec_del_fv() As Double
            Get
                Return Me.ec_del_fvField
            End Get
            Set
                Me.ec_del_fvField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ec_del_fvSpecified As Boolean
            Get
                Return Me.ec_del_fvFieldSpecified
            End Get
            Set
                Me.ec_del_fvFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property el_del_fv() As Double
            Get
                Return Me.el_del_fvField
            End Get
            Set
                Me.el_del_fvField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property el_del_fvSpecified As Boolean
            Get
                Return Me.el_del_fvFieldSpecified
            End Get
            Set
                Me.el_del_fvFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The last _fv entry. Reading a document without it leaves the value 0 and the flag False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property et_del_fv() As Double
            Get
                Return Me.et_del_fvField
            End Get
            Set
                Me.et_del_fvField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property et_del_fvSpecified As Boolean
            Get
                Return Me.et_del_fvFieldSpecified
            End Get
            Set
                Me.et_del_fvFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Opens the f-prefixed _hps run; its attribute name is the property name as written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fh_el_hps() As Double
            Get
                Return Me.fh_el_hpsField
            End Get
            Set
                Me.fh_el_hpsField = Value
            End Set
        End Property


        ''' <summary>
        ''' Like every flag in this class, it starts False, so fh_el_hps is not written until this
        ''' flag is set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fh_el_hpsSpecified As Boolean
            Get
                Return Me.fh_el_hpsFieldSpecified
            End Get
            Set
                Me.fh_el_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fw_el_hps() As Double
            Get
                Return Me.fw_el_hpsField
            End Get
            Set
                Me.fw_el_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fw_el_hpsSpecified As Boolean
            Get
                Return Me.fw_el_hpsFieldSpecified
            End Get
            Set
                Me.fw_el_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fv_el_hps() As Double
            Get
                Return Me.fv_el_hpsField
            End Get
            Set
                Me.fv_el_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fv_el_hpsSpecified As Boolean
            Get
                Return Me.fv_el_hpsFieldSpecified
            End Get
            Set
                Me.fv_el_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fc_el_hps() As Double
            Get
                Return Me.fc_el_hpsField
            End Get
            Set
                Me.fc_el_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fc_el_hpsSpecified As Boolean
            Get
                Return Me.fc_el_hpsFieldSpecified
            End Get
            Set
                Me.fc_el_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fl_el_hps() As Double
            Get
                Return Me.fl_el_hpsField
            End Get
            Set
                Me.fl_el_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fl_el_hpsSpecified As Boolean
            Get
                Return Me.fl_el_hpsFieldSpecified
            End Get
            Set
                Me.fl_el_hpsFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Ends the f-prefixed run. The e-prefixed _hps values that follow are separate fields with
        ''' separate flags.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ft_el_hps() As Double
            Get
                Return Me.ft_el_hpsField
            End Get
            Set
                Me.ft_el_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ft_el_hpsSpecified As Boolean
            Get
                Return Me.ft_el_hpsFieldSpecified
            End Get
            Set
                Me.ft_el_hpsFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Opens the e-prefixed _hps run. It is stored and written independently of fh_el_hps.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eh_del_hps() As Double
            Get
                Return Me.eh_del_hpsField
            End Get
            Set
                Me.eh_del_hpsField = Value
            End Set
        End Property


        ''' <summary>
        ''' True after reading only if eh_del_hps was present in the document.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eh_del_hpsSpecified As Boolean
            Get
                Return Me.eh_del_hpsFieldSpecified
            End Get
            Set
                Me.eh_del_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ew_del_hps() As Double
            Get
                Return Me.ew_del_hpsField
            End Get
            Set
                Me.ew_del_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ew_del_hpsSpecified As Boolean
            Get
                Return Me.ew_del_hpsFieldSpecified
            End Get
            Set
                Me.ew_del_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ev_del_hps() As Double
            Get
                Return Me.ev_del_hpsField
            End Get
            Set
                Me.ev_del_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ev_del_hpsSpecified As Boolean
            Get
                Return Me.ev_del_hpsFieldSpecified
            End Get
            Set
                Me.ev_del_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ec_del_hps() As Double
            Get
                Return Me.ec_del_hpsField
            End Get
            Set
                Me.ec_del_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ec_del_hpsSpecified As Boolean
            Get
                Return Me.ec_del_hpsFieldSpecified
            End Get
            Set
                Me.ec_del_hpsFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property el_del_hps() As Double
            Get
                Return Me.el_del_hpsField
            End Get
            Set
                Me.el_del_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property el_del_hpsSpecified As Boolean
            Get
                Return Me.el_del_hpsFieldSpecified
            End Get
            Set
                Me.el_del_hpsFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The last entry of the e-prefixed _hps run.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property et_del_hps() As Double
            Get
                Return Me.et_del_hpsField
            End Get
            Set
                Me.et_del_hpsField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property et_del_hpsSpecified As Boolean
            Get
                Return Me.et_del_hpsFieldSpecified
            End Get
            Set
                Me.et_del_hpsFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' Opens the _wd group, the final group of attributes on each monthly element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property eh_del_wd() As Double
            Get
                Return Me.eh_del_wdField
            End Get
            Set
                Me.eh_del_wdField = Value
            End Set
        End Property


        ''' <summary>
        ''' Must be set together with eh_del_wd for that value to reach the XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property eh_del_wdSpecified As Boolean
            Get
                Return Me.eh_del_wdFieldSpecified
            End Get
            Set
                Me.eh_del_wdFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ew_del_wd() As Double
            Get
                Return Me.ew_del_wdField
            End Get
            Set
                Me.ew_del_wdField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ew_del_wdSpecified As Boolean
            Get
                Return Me.ew_del_wdFieldSpecified
            End Get
            Set
                Me.ew_del_wdFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ev_del_wd() As Double
            Get
                Return Me.ev_del_wdField
            End Get
            Set
                Me.ev_del_wdField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ev_del_wdSpecified As Boolean
            Get
                Return Me.ev_del_wdFieldSpecified
            End Get
            Set
                Me.ev_del_wdFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ec_del_wd() As Double
            Get
                Return Me.ec_del_wdField
            End Get
            Set
                Me.ec_del_wdField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ec_del_wdSpecified As Boolean
            Get
                Return Me.ec_del_wdFieldSpecified
            End Get
            Set
                Me.ec_del_wdFieldSpecified = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property el_del_wd() As Double
            Get
                Return Me.el_del_wdField
            End Get
            Set
                Me.el_del_wdField = Value
            End Set
        End Property


        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property el_del_wdSpecified As Boolean
            Get
                Return Me.el_del_wdFieldSpecified
            End Get
            Set
                Me.el_del_wdFieldSpecified = Value
            End Set
        End Property


        ''' <summary>
        ''' The last attribute the serializer writes for a month, since it is the last property
        ''' declared.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property et_del_wd() As Double
            Get
                Return Me.et_del_wdField
            End Get
            Set
                Me.et_del_wdField = Value
            End Set
        End Property


        ''' <summary>
        ''' The final flag. If it is False, et_del_wd is dropped from the output even when it holds
        ''' a nonzero number, and reading it back then yields 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property et_del_wdSpecified As Boolean
            Get
                Return Me.et_del_wdFieldSpecified
            End Get
            Set
                Me.et_del_wdFieldSpecified = Value
            End Set
        End Property
    End Class

End Namespace
