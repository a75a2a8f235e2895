' Option Strict Off lets the file use implicit narrowing conversions and late binding, while
' Option Explicit On still forces every variable to be declared. The classes are plain data
' holders that XmlSerializer maps to and from elements and attributes of one report XML namespace.
' risultatiZonaType holds repeated child collections plus integer and double attributes, and
' risultatiZonaSistemaAcsType nests a wrapped list of tuboUtenza items with monthly rows.
' risultatiTuboType can be written as either of two subtypes, and risultatiTuboComuniMensiliType
' carries per-month values. All four classes inherit risultatiComuniType, and nothing here
' computes or validates data: values only pass through property setters and getters backed by
' private fields.
Option Strict Off
Option Explicit On

Imports System
Imports System.CodeDom.Compiler
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization


Namespace CENED_2_0_Report
    
    ''' <summary>
    ''' The attributes on this class repeat on every class below. Serializable allows runtime
    ''' serialization, and DebuggerStepThrough makes the debugger step over these accessors.
    ''' DesignerCategory("code") opens the file in the code view. XmlType places the type in the
    ''' report namespace, so changing that namespace string stops existing documents from matching
    ''' on read. Because the class inherits risultatiComuniType, members serializable there are
    ''' written and read together with the ones declared here.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiZonaType
        Inherits risultatiComuniType
        
        ''' <summary>
        ''' Each array field in this group stays Nothing until a caller assigns it or the serializer
        ''' finds at least one matching element. Code that reads these fields must therefore handle
        ''' Nothing as well as empty arrays.
        ''' </summary>
        Private sistemaAcsField() As risultatiZonaSistemaAcsType
        
        Private sistemaRiscField() As risultatiZonaSistemaRiscType
        
        Private sistemaRafField() As risultatiZonaSistemaRafType
        
        Private sistemaVentField() As risultatiZonaSistemaVentType
        
        Private dispersioniField() As risultatiDispersioniType
        
        Private ambientiConfinantiField() As risultatiAmbientiConfinantiType
        
        Private risultatiMensiliField() As risultatiZonaMensiliType
        
        Private sistemaTraspField() As risultatiZonaSistemaTraspType
        
        ''' <summary>
        ''' The id field has no Specified companion. XmlSerializer therefore always writes it, and a
        ''' zone that was never given an id goes out as id="0".
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' From here on, each value field is paired with a Boolean field. The Boolean records
        ''' whether the attribute was present, because an Integer that is 0 by default cannot show
        ''' by itself that it was absent.
        ''' </summary>
        Private giornoInizioPeriodoEstivoField As Integer
        
        Private giornoInizioPeriodoEstivoFieldSpecified As Boolean
        
        Private meseInizioPeriodoEstivoField As Integer
        
        Private meseInizioPeriodoEstivoFieldSpecified As Boolean
        
        Private giornoFinePeriodoEstivoField As Integer
        
        Private giornoFinePeriodoEstivoFieldSpecified As Boolean
        
        Private meseFinePeriodoEstivoField As Integer
        
        Private meseFinePeriodoEstivoFieldSpecified As Boolean
        
        Private giornoInizioPeriodoInvernaleField As Integer
        
        Private giornoInizioPeriodoInvernaleFieldSpecified As Boolean
        
        Private meseInizioPeriodoInvernaleField As Integer
        
        Private meseInizioPeriodoInvernaleFieldSpecified As Boolean
        
        Private giornoFinePeriodoInvernaleField As Integer
        
        Private giornoFinePeriodoInvernaleFieldSpecified As Boolean
        
        Private meseFinePeriodoInvernaleField As Integer
        
        Private meseFinePeriodoInvernaleFieldSpecified As Boolean
        
        ''' <summary>
        ''' The g_/m_ fields with _i_/_f_ and _h/_c suffixes follow the same value-plus-Specified
        ''' pairing as the named period fields above. They are integers with no range checks in this
        ''' class.
        ''' </summary>
        Private g_i_hField As Integer
        
        Private g_i_hFieldSpecified As Boolean
        
        Private m_i_hField As Integer
        
        Private m_i_hFieldSpecified As Boolean
        
        Private g_f_hField As Integer
        
        Private g_f_hFieldSpecified As Boolean
        
        Private m_f_hField As Integer
        
        Private m_f_hFieldSpecified As Boolean
        
        Private g_i_cField As Integer
        
        Private g_i_cFieldSpecified As Boolean
        
        Private m_i_cField As Integer
        
        Private m_i_cFieldSpecified As Boolean
        
        Private g_f_cField As Integer
        
        Private g_f_cFieldSpecified As Boolean
        
        Private m_f_cField As Integer
        
        Private m_f_cFieldSpecified As Boolean
        
        ''' <summary>
        ''' s_disp is the only Double attribute on the zone, and like the integers it has a
        ''' Specified flag. An absent attribute reads back as 0.0 with the flag False, so the value
        ''' 0.0 alone cannot tell missing from zero.
        ''' </summary>
        Private s_dispField As Double
        
        Private s_dispFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElement on an array property writes one sibling sistemaAcs element per array item,
        ''' with no wrapper element. A Nothing or empty array writes nothing. On read, every
        ''' sistemaAcs child is collected into the array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("sistemaAcs")>  _
        Public Property sistemaAcs() As risultatiZonaSistemaAcsType()
            Get
                Return Me.sistemaAcsField
            End Get
            Set
                ' The setter stores the caller's array reference, so later changes to that array's
                ' items show up in this object and in its next serialization.
                Me.sistemaAcsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sistemaRisc")>  _
        Public Property sistemaRisc() As risultatiZonaSistemaRiscType()
            Get
                Return Me.sistemaRiscField
            End Get
            Set
                Me.sistemaRiscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sistemaRaf")>  _
        Public Property sistemaRaf() As risultatiZonaSistemaRafType()
            Get
                Return Me.sistemaRafField
            End Get
            Set
                Me.sistemaRafField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sistemaVent")>  _
        Public Property sistemaVent() As risultatiZonaSistemaVentType()
            Get
                Return Me.sistemaVentField
            End Get
            Set
                Me.sistemaVentField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Like the other repeated children, dispersioni items are written in array order, and
        ''' reading gives them back in document order. Element position is the only ordering
        ''' information kept.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("dispersioni")>  _
        Public Property dispersioni() As risultatiDispersioniType()
            Get
                Return Me.dispersioniField
            End Get
            Set
                Me.dispersioniField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("ambientiConfinanti")>  _
        Public Property ambientiConfinanti() As risultatiAmbientiConfinantiType()
            Get
                Return Me.ambientiConfinantiField
            End Get
            Set
                Me.ambientiConfinantiField = value
            End Set
        End Property
        
        ''' <summary>
        ''' This class and risultatiZonaSistemaAcsType both expose a risultatiMensili element, but
        ''' each one holds a different item type. The element name alone does not decide which class
        ''' is created; the parent element does.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiZonaMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set
                Me.risultatiMensiliField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("sistemaTrasp")>  _
        Public Property sistemaTrasp() As risultatiZonaSistemaTraspType()
            Get
                Return Me.sistemaTraspField
            End Get
            Set
                Me.sistemaTraspField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlAttribute with no name argument uses the property name, so this maps to an attribute
        ''' called id on the zone element.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlSerializer writes this attribute only when giornoInizioPeriodoEstivoSpecified is
        ''' True. Example: setting the value to 15 while leaving the flag False produces no
        ''' attribute. Setting the flag to True as well writes giornoInizioPeriodoEstivo="15".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property giornoInizioPeriodoEstivo() As Integer
            Get
                Return Me.giornoInizioPeriodoEstivoField
            End Get
            Set
                Me.giornoInizioPeriodoEstivoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. The serializer looks it up by the name
        ''' pattern property name plus Specified, so renaming either property breaks the pairing. On
        ''' read, the serializer sets it to True whenever the attribute is present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property giornoInizioPeriodoEstivoSpecified() As Boolean
            Get
                Return Me.giornoInizioPeriodoEstivoFieldSpecified
            End Get
            Set
                Me.giornoInizioPeriodoEstivoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same value-plus-flag rule as the day attribute above. Writing a month requires
        ''' meseInizioPeriodoEstivoSpecified to be True, whatever the value.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property meseInizioPeriodoEstivo() As Integer
            Get
                Return Me.meseInizioPeriodoEstivoField
            End Get
            Set
                Me.meseInizioPeriodoEstivoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property meseInizioPeriodoEstivoSpecified() As Boolean
            Get
                Return Me.meseInizioPeriodoEstivoFieldSpecified
            End Get
            Set
                Me.meseInizioPeriodoEstivoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property giornoFinePeriodoEstivo() As Integer
            Get
                Return Me.giornoFinePeriodoEstivoField
            End Get
            Set
                Me.giornoFinePeriodoEstivoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property giornoFinePeriodoEstivoSpecified() As Boolean
            Get
                Return Me.giornoFinePeriodoEstivoFieldSpecified
            End Get
            Set
                Me.giornoFinePeriodoEstivoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property meseFinePeriodoEstivo() As Integer
            Get
                Return Me.meseFinePeriodoEstivoField
            End Get
            Set
                Me.meseFinePeriodoEstivoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property meseFinePeriodoEstivoSpecified() As Boolean
            Get
                Return Me.meseFinePeriodoEstivoFieldSpecified
            End Get
            Set
                Me.meseFinePeriodoEstivoFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' The four winter-period attributes mirror the four summer ones. Each can be present or
        ''' absent on its own, so a reader can get a start day without a start month.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property giornoInizioPeriodoInvernale() As Integer
            Get
                Return Me.giornoInizioPeriodoInvernaleField
            End Get
            Set
                Me.giornoInizioPeriodoInvernaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property giornoInizioPeriodoInvernaleSpecified() As Boolean
            Get
                Return Me.giornoInizioPeriodoInvernaleFieldSpecified
            End Get
            Set
                Me.giornoInizioPeriodoInvernaleFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property meseInizioPeriodoInvernale() As Integer
            Get
                Return Me.meseInizioPeriodoInvernaleField
            End Get
            Set
                Me.meseInizioPeriodoInvernaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property meseInizioPeriodoInvernaleSpecified() As Boolean
            Get
                Return Me.meseInizioPeriodoInvernaleFieldSpecified
            End Get
            Set
                Me.meseInizioPeriodoInvernaleFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property giornoFinePeriodoInvernale() As Integer
            Get
                Return Me.giornoFinePeriodoInvernaleField
            End Get
            Set
                Me.giornoFinePeriodoInvernaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property giornoFinePeriodoInvernaleSpecified() As Boolean
            Get
                Return Me.giornoFinePeriodoInvernaleFieldSpecified
            End Get
            Set
                Me.giornoFinePeriodoInvernaleFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property meseFinePeriodoInvernale() As Integer
            Get
                Return Me.meseFinePeriodoInvernaleField
            End Get
            Set
                Me.meseFinePeriodoInvernaleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property meseFinePeriodoInvernaleSpecified() As Boolean
            Get
                Return Me.meseFinePeriodoInvernaleFieldSpecified
            End Get
            Set
                Me.meseFinePeriodoInvernaleFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' g_i_h appears in output only when g_i_hSpecified is True. Reading a document without it
        ''' leaves 0 here and the flag False.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_i_h() As Integer
            Get
                Return Me.g_i_hField
            End Get
            Set
                Me.g_i_hField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Each Specified flag in this class starts as False. A freshly constructed zone therefore
        ''' writes only id, the base-class members and any non-empty arrays.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_i_hSpecified() As Boolean
            Get
                Return Me.g_i_hFieldSpecified
            End Get
            Set
                Me.g_i_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_i_h() As Integer
            Get
                Return Me.m_i_hField
            End Get
            Set
                Me.m_i_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_i_hSpecified() As Boolean
            Get
                Return Me.m_i_hFieldSpecified
            End Get
            Set
                Me.m_i_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_f_h() As Integer
            Get
                Return Me.g_f_hField
            End Get
            Set
                Me.g_f_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_f_hSpecified() As Boolean
            Get
                Return Me.g_f_hFieldSpecified
            End Get
            Set
                Me.g_f_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_f_h() As Integer
            Get
                Return Me.m_f_hField
            End Get
            Set
                Me.m_f_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_f_hSpecified() As Boolean
            Get
                Return Me.m_f_hFieldSpecified
            End Get
            Set
                Me.m_f_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_i_c() As Integer
            Get
                Return Me.g_i_cField
            End Get
            Set
                Me.g_i_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_i_cSpecified() As Boolean
            Get
                Return Me.g_i_cFieldSpecified
            End Get
            Set
                Me.g_i_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_i_c() As Integer
            Get
                Return Me.m_i_cField
            End Get
            Set
                Me.m_i_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_i_cSpecified() As Boolean
            Get
                Return Me.m_i_cFieldSpecified
            End Get
            Set
                Me.m_i_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_f_c() As Integer
            Get
                Return Me.g_f_cField
            End Get
            Set
                Me.g_f_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property g_f_cSpecified() As Boolean
            Get
                Return Me.g_f_cFieldSpecified
            End Get
            Set
                Me.g_f_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_f_c() As Integer
            Get
                Return Me.m_f_cField
            End Get
            Set
                Me.m_f_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_f_cSpecified() As Boolean
            Get
                Return Me.m_f_cFieldSpecified
            End Get
            Set
                Me.m_f_cFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' A Double attribute is formatted and parsed by XmlSerializer with the invariant XML
        ''' number format, not the current culture. Example: 12.5 is written as "12.5" even on
        ''' systems that use a comma as the decimal separator.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property s_disp() As Double
            Get
                Return Me.s_dispField
            End Get
            Set
                Me.s_dispField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set this to True together with s_disp. Setting only the value leaves the attribute out
        ''' of the written document.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property s_dispSpecified() As Boolean
            Get
                Return Me.s_dispFieldSpecified
            End Get
            Set
                Me.s_dispFieldSpecified = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one ACS system result inside a zone. It has tube-outlet items, monthly rows, its own
    ''' id and a rifSistemaAcs integer, and it also inherits risultatiComuniType.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiZonaSistemaAcsType
        Inherits risultatiComuniType
        
        ''' <summary>
        ''' Nothing and an empty array are written differently through the XmlArrayItem mapping
        ''' below. Only Nothing omits the tubiUtenze wrapper element.
        ''' </summary>
        Private tubiUtenzeField() As risultatiTuboUtenzaType
        
        Private risultatiMensiliField() As risultatiZonaSistemaAcsMensiliType
        
        ''' <summary>
        ''' Neither id nor rifSistemaAcs has a Specified flag. Both are always written, as "0" when
        ''' unset, and nothing here checks that rifSistemaAcs matches any other record.
        ''' </summary>
        Private idField As Integer
        
        Private rifSistemaAcsField As Integer
        
        ''' <summary>
        ''' XmlArrayItem, unlike the XmlElement arrays, writes a wrapper element named tubiUtenze
        ''' with one tuboUtenza child per item. Example: two items give a tubiUtenze element
        ''' containing two tuboUtenza children, and an empty array gives an empty tubiUtenze
        ''' element. IsNullable False means Nothing items are skipped instead of being written with
        ''' xsi:nil.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("tuboUtenza", IsNullable:=false)>  _
        Public Property tubiUtenze() As risultatiTuboUtenzaType()
            Get
                Return Me.tubiUtenzeField
            End Get
            Set
                Me.tubiUtenzeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The monthly items here are repeated risultatiMensili elements directly under the system
        ''' element, with no wrapper, in array order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiZonaSistemaAcsMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set
                Me.risultatiMensiliField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
        
        ''' <summary>
        ''' rifSistemaAcs is a plain XML attribute on the system element. The setter stores it
        ''' exactly as given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifSistemaAcs() As Integer
            Get
                Return Me.rifSistemaAcsField
            End Get
            Set
                Me.rifSistemaAcsField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Base tube result type. The two XmlInclude attributes register risultatiTuboUtenzaType and
    ''' risultatiTuboRicircoloType with the serializer. An instance of either subtype held through a
    ''' risultatiTuboType reference is then written with an xsi:type marker and rebuilt as that
    ''' subtype on read. Without them, serializing a subtype through the base type raises an
    ''' InvalidOperationException.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTuboUtenzaType)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiTuboRicircoloType))>  _
    Public Class risultatiTuboType
        Inherits risultatiComuniType
        
        ''' <summary>
        ''' Monthly rows for the tube, typed as risultatiTuboComuniMensiliType. Nothing means no
        ''' risultatiMensili elements are written.
        ''' </summary>
        Private risultatiMensiliField() As risultatiTuboComuniMensiliType
        
        Private idField As Integer
        
        ''' <summary>
        ''' Subtypes inherit this repeated-element mapping, so every tube variant writes its monthly
        ''' rows under the same element name.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiTuboComuniMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set
                Me.risultatiMensiliField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The tube id is always written because it has no Specified flag. Subtypes inherit the
        ''' same attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property
    End Class
    
    ''' <summary>
    ''' Holds one month of tube values. mese is a mandatory integer attribute, and six optional
    ''' Double attributes each follow the value-plus-Specified rule.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiTuboComuniMensiliType
        Inherits risultatiComuniType
        
        ''' <summary>
        ''' mese has no Specified flag, so every monthly row carries a mese attribute, "0" if never
        ''' set. No range such as 1 to 12 is enforced here.
        ''' </summary>
        Private meseField As Integer
        
        ''' <summary>
        ''' Each Double below defaults to 0.0 and pairs with a Boolean flag. The flag, not the
        ''' value, decides whether the attribute is written.
        ''' </summary>
        Private theta_in_iField As Double
        
        Private theta_in_iFieldSpecified As Boolean
        
        Private theta_out_iField As Double
        
        Private theta_out_iFieldSpecified As Boolean
        
        Private qw_du_ls_iField As Double
        
        Private qw_du_ls_iFieldSpecified As Boolean
        
        Private qz_rl_du_iField As Double
        
        Private qz_rl_du_iFieldSpecified As Boolean
        
        Private qw_dr_ls_iField As Double
        
        Private qw_dr_ls_iFieldSpecified As Boolean
        
        Private qz_rl_dr_iField As Double
        
        Private qz_rl_dr_iFieldSpecified As Boolean
        
        ''' <summary>
        ''' Rows are matched to months only through this attribute's value, not through their
        ''' position in the parent's array. Duplicates are neither detected nor rejected.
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
        ''' theta_in_i is written only when theta_in_iSpecified is True. Example: a value of 40.0
        ''' with the flag False is left out of the output.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_in_i() As Double
            Get
                Return Me.theta_in_iField
            End Get
            Set
                Me.theta_in_iField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Set to True by the serializer when theta_in_i was present on read. Callers building rows
        ''' themselves must set it to write the value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_in_iSpecified() As Boolean
            Get
                Return Me.theta_in_iFieldSpecified
            End Get
            Set
                Me.theta_in_iFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pairing as theta_in_i. The two theta values are independent, so a row may carry
        ''' either one, both, or neither.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_out_i() As Double
            Get
                Return Me.theta_out_iField
            End Get
            Set
                Me.theta_out_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_out_iSpecified() As Boolean
            Get
                Return Me.theta_out_iFieldSpecified
            End Get
            Set
                Me.theta_out_iFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qw_du_ls_i and the three flow-style values after it follow the same optional-attribute
        ''' pattern. Leaving a flag False drops only that attribute, not the row.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_du_ls_i() As Double
            Get
                Return Me.qw_du_ls_iField
            End Get
            Set
                Me.qw_du_ls_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_du_ls_iSpecified() As Boolean
            Get
                Return Me.qw_du_ls_iFieldSpecified
            End Get
            Set
                Me.qw_du_ls_iFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qz_rl_du_i() As Double
            Get
                Return Me.qz_rl_du_iField
            End Get
            Set
                Me.qz_rl_du_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qz_rl_du_iSpecified() As Boolean
            Get
                Return Me.qz_rl_du_iFieldSpecified
            End Get
            Set
                Me.qz_rl_du_iFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pairing as the values above. Assigning the value never updates the flag, so both
        ''' must be set on their own.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_dr_ls_i() As Double
            Get
                Return Me.qw_dr_ls_iField
            End Get
            Set
                Me.qw_dr_ls_iField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_dr_ls_iSpecified() As Boolean
            Get
                Return Me.qw_dr_ls_iFieldSpecified
            End Get
            Set
                Me.qw_dr_ls_iFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Last optional value of the row. Like the others it is stored unchanged, with no rounding
        ''' or sign check in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qz_rl_dr_i() As Double
            Get
                Return Me.qz_rl_dr_iField
            End Get
            Set
                Me.qz_rl_dr_iField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Because the flag is a separate property, a caller can also hide a value already read by
        ''' setting the flag to False before writing the object out again.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qz_rl_dr_iSpecified() As Boolean
            Get
                Return Me.qz_rl_dr_iFieldSpecified
            End Get
            Set
                Me.qz_rl_dr_iFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
