' Defines classes that XmlSerializer maps to and from report XML. Each value sits in a private
' field and is exposed as an XML attribute whose name is exactly the property name. Every Double
' is paired with a Boolean companion ending in Specified. The serializer writes the attribute only
' while that companion is True, and sets the companion to True when it reads the attribute, so
' code building a report must set both. A group class nests two arrays of result objects as
' repeated child elements. A common base class carries shared attributes, and its XmlInclude list
' lets any listed subclass be written and read back through a base-typed reference, marked with
' xsi:type.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

    ''' <summary>
    ''' One record of loss values keyed by the integer mese. Everything it holds is written as
    ''' attributes on a single element in the report namespace, with no child elements.
    ''' DebuggerStepThrough makes the debugger step over its accessors, and Serializable allows
    ''' runtime serialization besides XmlSerializer.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiCaldaiePerditeMensiliType

        ''' <summary>
        ''' mese has no Specified companion, so it is written on every serialization: an instance
        ''' whose mese was never set produces mese="0". A document that omits mese also reads back
        ''' as 0, so 0 cannot be told apart from absent.
        ''' </summary>
        Private meseField As Integer

        ''' <summary>
        ''' Starts at 0.0. The value alone never decides whether fcf appears in the XML;
        ''' fcfFieldSpecified does.
        ''' </summary>
        Private fcfField As Double

        ''' <summary>
        ''' Like every flag in this class, it starts False. A new instance filled only with Double
        ''' values therefore serializes with mese as its only attribute.
        ''' </summary>
        Private fcfFieldSpecified As Boolean

        Private fcf_hField As Double

        Private fcf_hFieldSpecified As Boolean

        Private fcf_wField As Double

        Private fcf_wFieldSpecified As Boolean

        Private fcf_h_endField As Double

        Private fcf_h_endFieldSpecified As Boolean

        Private fcf_w_endField As Double

        Private fcf_w_endFieldSpecified As Boolean

        Private qh_gn_ls_iField As Double

        Private qh_gn_ls_iFieldSpecified As Boolean

        Private qh_gn_in_iField As Double

        Private qh_gn_in_iFieldSpecified As Boolean

        Private qw_gn_ls_iField As Double

        Private qw_gn_ls_iFieldSpecified As Boolean

        Private qw_gn_in_iField As Double

        Private qw_gn_in_iFieldSpecified As Boolean

        Private wgn_auxField As Double

        Private wgn_auxFieldSpecified As Boolean

        Private wgn_aux_hField As Double

        Private wgn_aux_hFieldSpecified As Boolean

        Private wgn_aux_wField As Double

        Private wgn_aux_wFieldSpecified As Boolean

        ''' <summary>
        ''' XmlAttribute with no name argument takes the property name as the attribute name.
        ''' Renaming mese would change the XML, and existing documents would then quietly read mese
        ''' as 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set(value As Integer)
                Me.meseField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer formats fcf with XmlConvert, not the current culture. For example, 0.85
        ''' is written as fcf="0.85" even where the locale uses a decimal comma, and NaN and
        ''' infinity come out as NaN and INF.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fcf() As Double
            Get
                Return Me.fcfField
            End Get
            Set(value As Double)
                Me.fcfField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer links this flag to fcf purely by the name fcf plus Specified; XmlIgnore
        ''' keeps the flag itself out of the XML. Trace: fcf = 0.85 with fcfSpecified False writes
        ''' nothing; after fcfSpecified = True it writes fcf="0.85". Renaming only one of the pair
        ''' breaks the link, and the value is then written every time.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fcfSpecified() As Boolean
            Get
                Return Me.fcfFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fcfFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Assigning fcf_h leaves fcf_hSpecified untouched. Filling code must set both in the same
        ''' step, or the value is dropped when written.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fcf_h() As Double
            Get
                Return Me.fcf_hField
            End Get
            Set(value As Double)
                Me.fcf_hField = value
            End Set
        End Property

        ''' <summary>
        ''' Reading a document that carries fcf_h sets this flag to True. Without the attribute,
        ''' fcf_h stays 0.0 and the flag stays False, which is how a reader tells an absent value
        ''' from a real zero.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fcf_hSpecified() As Boolean
            Get
                Return Me.fcf_hFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fcf_hFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fcf_w() As Double
            Get
                Return Me.fcf_wField
            End Get
            Set(value As Double)
                Me.fcf_wField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag after a value was set suppresses fcf_w on the next write but keeps
        ''' the stored number, so it can be re-enabled without assigning it again.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fcf_wSpecified() As Boolean
            Get
                Return Me.fcf_wFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fcf_wFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' fcf_h_end has its own field and flag, separate from fcf_h. Writing one never affects the
        ''' other, and a document may carry either, both or neither.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fcf_h_end() As Double
            Get
                Return Me.fcf_h_endField
            End Get
            Set(value As Double)
                Me.fcf_h_endField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fcf_h_endSpecified() As Boolean
            Get
                Return Me.fcf_h_endFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fcf_h_endFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fcf_w_end() As Double
            Get
                Return Me.fcf_w_endField
            End Get
            Set(value As Double)
                Me.fcf_w_endField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fcf_w_endSpecified() As Boolean
            Get
                Return Me.fcf_w_endFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fcf_w_endFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The class does no arithmetic and no validation. qh_gn_ls_i and the related values are
        ''' stored exactly as assigned, negative or not, and no relation among them is enforced.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_gn_ls_i() As Double
            Get
                Return Me.qh_gn_ls_iField
            End Get
            Set(value As Double)
                Me.qh_gn_ls_iField = value
            End Set
        End Property

        ''' <summary>
        ''' Each attribute of this element is read independently. A document with qh_gn_ls_i but no
        ''' qh_gn_in_i yields True here and False on the other flag.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_gn_ls_iSpecified() As Boolean
            Get
                Return Me.qh_gn_ls_iFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_gn_ls_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_gn_in_i() As Double
            Get
                Return Me.qh_gn_in_iField
            End Get
            Set(value As Double)
                Me.qh_gn_in_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_gn_in_iSpecified() As Boolean
            Get
                Return Me.qh_gn_in_iFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_gn_in_iFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gn_ls_i() As Double
            Get
                Return Me.qw_gn_ls_iField
            End Get
            Set(value As Double)
                Me.qw_gn_ls_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gn_ls_iSpecified() As Boolean
            Get
                Return Me.qw_gn_ls_iFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gn_ls_iFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' The setter accepts any Double, including NaN and infinity, and the serializer writes it
        ''' as given.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gn_in_i() As Double
            Get
                Return Me.qw_gn_in_iField
            End Get
            Set(value As Double)
                Me.qw_gn_in_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gn_in_iSpecified() As Boolean
            Get
                Return Me.qw_gn_in_iFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gn_in_iFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' wgn_aux is stored on its own. Nothing here derives it from wgn_aux_h or wgn_aux_w or
        ''' checks it against them; only the code that fills the object decides their relation.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wgn_aux() As Double
            Get
                Return Me.wgn_auxField
            End Get
            Set(value As Double)
                Me.wgn_auxField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wgn_auxSpecified() As Boolean
            Get
                Return Me.wgn_auxFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wgn_auxFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wgn_aux_h() As Double
            Get
                Return Me.wgn_aux_hField
            End Get
            Set(value As Double)
                Me.wgn_aux_hField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wgn_aux_hSpecified() As Boolean
            Get
                Return Me.wgn_aux_hFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wgn_aux_hFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wgn_aux_w() As Double
            Get
                Return Me.wgn_aux_wField
            End Get
            Set(value As Double)
                Me.wgn_aux_wField = value
            End Set
        End Property

        ''' <summary>
        ''' The serializer emits attributes in declaration order, so when present, wgn_aux_w follows
        ''' every other attribute of this element. XML readers must not depend on attribute order,
        ''' though.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wgn_aux_wSpecified() As Boolean
            Get
                Return Me.wgn_aux_wFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wgn_aux_wFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Gathers loss results under one integer id. The id is an attribute; the two arrays become
    ''' repeated child elements. On write, all risultatiCaldaiePerdite children come first, then all
    ''' risultatiMensili children, following declaration order.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoCaldaiePerditeType

        ''' <summary>
        ''' Nothing until assigned. A Nothing or empty array produces no child elements, so an
        ''' unfilled group serializes as an element carrying only id.
        ''' </summary>
        Private risultatiCaldaiePerditeField() As risultatiCaldaiePerditeType

        ''' <summary>
        ''' Holds the group's rows as given. The array is not sorted, and duplicate or missing mese
        ''' values are not checked, so the order and content written match whatever the caller
        ''' stored.
        ''' </summary>
        Private risultatiMensiliField() As risultatiGruppoCaldaiePerditeMensiliType

        ''' <summary>
        ''' id has no Specified companion, so it is always written, as 0 when never set; a document
        ''' without id reads back as 0.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' XmlElement with an explicit name flattens the array. Each item becomes a sibling element
        ''' named risultatiCaldaiePerdite directly inside the group element, with no wrapper; an
        ''' array of two items gives two such elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiCaldaiePerdite")>
        Public Property risultatiCaldaiePerdite() As risultatiCaldaiePerditeType()
            Get
                ' The getter returns the stored array itself, not a copy, so changing its items
                ' changes what this group later serializes.
                Return Me.risultatiCaldaiePerditeField
            End Get
            Set(value As risultatiCaldaiePerditeType())
                Me.risultatiCaldaiePerditeField = value
            End Set
        End Property

        ''' <summary>
        ''' Flattened the same way under the name risultatiMensili. On read, each such child element
        ''' becomes one array entry, in document order.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
        Public Property risultatiMensili() As risultatiGruppoCaldaiePerditeMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set(value As risultatiGruppoCaldaiePerditeMensiliType())
                ' Replacing the array drops the reference to the previous one; nothing is merged.
                Me.risultatiMensiliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(value As Integer)
                Me.idField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Base for the per-mese group rows; subclasses add their own attributes. XmlSerializer builds
    ''' its mapping from declared types and cannot find subclasses by itself. Each subclass must
    ''' therefore be named here, or writing one through a reference typed as this class fails with
    ''' InvalidOperationException. On read, xsi:type picks the subclass to create. A new subclass
    ''' must be added to this list.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     Global.System.SerializableAttribute(),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoCaldaiePerditeMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoCaldaieRendimentiMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoAriaCaldaMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoScaldaAcquaMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoEffettoJouleMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoCombustioneMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoPompeCaloreMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoBiomassaMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoCogeneratoriMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoRetiTeleriscaldamentoMensiliType)),  _
     Global.System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiGruppoSolareTermicoMensiliType)),  _
     Global.System.Diagnostics.DebuggerStepThroughAttribute(),  _
     Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoCommonMensiliType

        ''' <summary>
        ''' mese is the only unconditional attribute of the shared set, so every subclass element
        ''' carries it, as 0 if never set.
        ''' </summary>
        Private meseField As Integer

        ''' <summary>
        ''' Each of the following Double fields is paired with the flag declared right after it. The
        ''' pairing that matters for XML is made by property names, not by these field names.
        ''' </summary>
        Private qd_gs_ls_hField As Double

        Private qd_gs_ls_hFieldSpecified As Boolean

        Private qd_gs_ls_wField As Double

        Private qd_gs_ls_wFieldSpecified As Boolean

        Private qh_rl_gsField As Double

        Private qh_rl_gsFieldSpecified As Boolean

        Private wh_gsField As Double

        Private wh_gsFieldSpecified As Boolean

        Private ww_gsField As Double

        Private ww_gsFieldSpecified As Boolean

        Private qh_s_lsField As Double

        Private qh_s_lsFieldSpecified As Boolean

        Private qw_s_lsField As Double

        Private qw_s_lsFieldSpecified As Boolean

        Private qh_rl_sField As Double

        Private qh_rl_sFieldSpecified As Boolean

        Private wh_sField As Double

        Private wh_sFieldSpecified As Boolean

        Private ww_sField As Double

        Private ww_sFieldSpecified As Boolean

        ''' <summary>
        ''' No range is enforced. Any Double, including negatives, NaN or infinity, is kept and
        ''' written.
        ''' </summary>
        Private theta_gn_avField As Double

        Private theta_gn_avFieldSpecified As Boolean

        Private qh_g_out_reqField As Double

        Private qh_g_out_reqFieldSpecified As Boolean

        Private qw_g_out_reqField As Double

        Private qw_g_out_reqFieldSpecified As Boolean

        ''' <summary>
        ''' Kept apart from qh_g_out_req and qw_g_out_req. No member combines them, so this holds
        ''' only what the caller assigns.
        ''' </summary>
        Private qhw_g_out_reqField As Double

        Private qhw_g_out_reqFieldSpecified As Boolean

        Private qgn_outField As Double

        Private qgn_outFieldSpecified As Boolean

        Private qh_gn_inField As Double

        Private qh_gn_inFieldSpecified As Boolean

        Private qh_gs_outField As Double

        Private qh_gs_outFieldSpecified As Boolean

        Private wh_gnField As Double

        Private wh_gnFieldSpecified As Boolean

        Private qw_gn_inField As Double

        Private qw_gn_inFieldSpecified As Boolean

        Private qw_gs_outField As Double

        Private qw_gs_outFieldSpecified As Boolean

        Private ww_gnField As Double

        Private ww_gnFieldSpecified As Boolean

        ''' <summary>
        ''' Members declared here appear on every subclass element too. The serializer writes these
        ''' base attributes before the ones a subclass adds.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set(value As Integer)
                Me.meseField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qd_gs_ls_h() As Double
            Get
                Return Me.qd_gs_ls_hField
            End Get
            Set(value As Double)
                Me.qd_gs_ls_hField = value
            End Set
        End Property

        ''' <summary>
        ''' Every flag of this class starts False, so a subclass instance filled with values but no
        ''' flags serializes as an element with mese alone.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qd_gs_ls_hSpecified() As Boolean
            Get
                Return Me.qd_gs_ls_hFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qd_gs_ls_hFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qd_gs_ls_w() As Double
            Get
                Return Me.qd_gs_ls_wField
            End Get
            Set(value As Double)
                Me.qd_gs_ls_wField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qd_gs_ls_wSpecified() As Boolean
            Get
                Return Me.qd_gs_ls_wFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qd_gs_ls_wFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_rl_gs() As Double
            Get
                Return Me.qh_rl_gsField
            End Get
            Set(value As Double)
                Me.qh_rl_gsField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_rl_gsSpecified() As Boolean
            Get
                Return Me.qh_rl_gsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_rl_gsFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_gs() As Double
            Get
                Return Me.wh_gsField
            End Get
            Set(value As Double)
                Me.wh_gsField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_gsSpecified() As Boolean
            Get
                Return Me.wh_gsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_gsFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_gs() As Double
            Get
                Return Me.ww_gsField
            End Get
            Set(value As Double)
                Me.ww_gsField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_gsSpecified() As Boolean
            Get
                Return Me.ww_gsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_gsFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_s_ls() As Double
            Get
                Return Me.qh_s_lsField
            End Get
            Set(value As Double)
                Me.qh_s_lsField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_s_lsSpecified() As Boolean
            Get
                Return Me.qh_s_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_s_lsFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_s_ls() As Double
            Get
                Return Me.qw_s_lsField
            End Get
            Set(value As Double)
                Me.qw_s_lsField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_s_lsSpecified() As Boolean
            Get
                Return Me.qw_s_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_s_lsFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_rl_s() As Double
            Get
                Return Me.qh_rl_sField
            End Get
            Set(value As Double)
                Me.qh_rl_sField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_rl_sSpecified() As Boolean
            Get
                Return Me.qh_rl_sFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_rl_sFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_s() As Double
            Get
                Return Me.wh_sField
            End Get
            Set(value As Double)
                Me.wh_sField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_sSpecified() As Boolean
            Get
                Return Me.wh_sFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_sFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_s() As Double
            Get
                Return Me.ww_sField
            End Get
            Set(value As Double)
                Me.ww_sField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_sSpecified() As Boolean
            Get
                Return Me.ww_sFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_sFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property theta_gn_av() As Double
            Get
                Return Me.theta_gn_avField
            End Get
            Set(value As Double)
                Me.theta_gn_avField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property theta_gn_avSpecified() As Boolean
            Get
                Return Me.theta_gn_avFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_gn_avFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Like the other Double attributes, it is written only while its companion flag is True,
        ''' whatever value is stored.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_g_out_req() As Double
            Get
                Return Me.qh_g_out_reqField
            End Get
            Set(value As Double)
                Me.qh_g_out_reqField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_g_out_reqSpecified() As Boolean
            Get
                Return Me.qh_g_out_reqFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_g_out_reqFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_g_out_req() As Double
            Get
                Return Me.qw_g_out_reqField
            End Get
            Set(value As Double)
                Me.qw_g_out_reqField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_g_out_reqSpecified() As Boolean
            Get
                Return Me.qw_g_out_reqFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_g_out_reqFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qhw_g_out_req() As Double
            Get
                Return Me.qhw_g_out_reqField
            End Get
            Set(value As Double)
                Me.qhw_g_out_reqField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qhw_g_out_reqSpecified() As Boolean
            Get
                Return Me.qhw_g_out_reqFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qhw_g_out_reqFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qgn_out has its own field and flag and is not derived from any other attribute here.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qgn_out() As Double
            Get
                Return Me.qgn_outField
            End Get
            Set(value As Double)
                Me.qgn_outField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qgn_outSpecified() As Boolean
            Get
                Return Me.qgn_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qgn_outFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_gn_in() As Double
            Get
                Return Me.qh_gn_inField
            End Get
            Set(value As Double)
                Me.qh_gn_inField = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True on read only when the document carries qh_gn_in. A document may give some
        ''' shared attributes and omit others, so each flag must be checked on its own.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_gn_inSpecified() As Boolean
            Get
                Return Me.qh_gn_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_gn_inFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_gs_out() As Double
            Get
                Return Me.qh_gs_outField
            End Get
            Set(value As Double)
                Me.qh_gs_outField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_gs_outSpecified() As Boolean
            Get
                Return Me.qh_gs_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_gs_outFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property wh_gn() As Double
            Get
                Return Me.wh_gnField
            End Get
            Set(value As Double)
                Me.wh_gnField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property wh_gnSpecified() As Boolean
            Get
                Return Me.wh_gnFieldSpecified
            End Get
            Set(value As Boolean)
                Me.wh_gnFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gn_in() As Double
            Get
                Return Me.qw_gn_inField
            End Get
            Set(value As Double)
                Me.qw_gn_inField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gn_inSpecified() As Boolean
            Get
                Return Me.qw_gn_inFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gn_inFieldSpecified = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gs_out() As Double
            Get
                Return Me.qw_gs_outField
            End Get
            Set(value As Double)
                Me.qw_gs_outField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gs_outSpecified() As Boolean
            Get
                Return Me.qw_gs_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gs_outFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Last shared attribute; any attribute a subclass declares is written after this one.
        ''' </summary>
        <Global.System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property ww_gn() As Double
            Get
                Return Me.ww_gnField
            End Get
            Set(value As Double)
                Me.ww_gnField = value
            End Set
        End Property

        <Global.System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property ww_gnSpecified() As Boolean
            Get
                Return Me.ww_gnFieldSpecified
            End Get
            Set(value As Boolean)
                Me.ww_gnFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Subclass that adds two attributes to the shared set. Its element carries both sets. When
    ''' held through a base-typed reference, the serializer marks it with xsi:type naming this
    ''' class, which lets it be read back as the same class.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoCaldaieRendimentiMensiliType
        Inherits risultatiGruppoCommonMensiliType

        ''' <summary>
        ''' A field of this class, not of the base. The Specified pairing works the same way on
        ''' subclass members as on inherited ones.
        ''' </summary>
        Private qgn_ls_rbl_hField As Double

        Private qgn_ls_rbl_hFieldSpecified As Boolean

        Private qgn_ls_rbl_wField As Double

        Private qgn_ls_rbl_wFieldSpecified As Boolean

        ''' <summary>
        ''' Like every attribute here, it is named after its property, so subclass attribute names
        ''' must stay distinct from the base ones to avoid two members mapping to one attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qgn_ls_rbl_h() As Double
            Get
                Return Me.qgn_ls_rbl_hField
            End Get
            Set(value As Double)
                Me.qgn_ls_rbl_hField = value
            End Set
        End Property

        ''' <summary>
        ''' Starts False, so a Rendimenti row written without setting this flag omits qgn_ls_rbl_h
        ''' even when the value is nonzero.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qgn_ls_rbl_hSpecified() As Boolean
            Get
                Return Me.qgn_ls_rbl_hFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qgn_ls_rbl_hFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qgn_ls_rbl_w() As Double
            Get
                Return Me.qgn_ls_rbl_wField
            End Get
            Set(value As Double)
                Me.qgn_ls_rbl_wField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qgn_ls_rbl_wSpecified() As Boolean
            Get
                Return Me.qgn_ls_rbl_wFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qgn_ls_rbl_wFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Subclass that adds three attributes to the shared set. Its element differs from the other
    ''' subclasses' only in which attributes it may carry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoScaldaAcquaMensiliType
        Inherits risultatiGruppoCommonMensiliType

        ''' <summary>
        ''' qw_gn_ls is also declared in risultatiGruppoEffettoJouleMensiliType. The two are
        ''' unrelated fields of sibling classes, and since neither is in the base, the names do not
        ''' clash.
        ''' </summary>
        Private qw_gn_lsField As Double

        Private qw_gn_lsFieldSpecified As Boolean

        Private fc_w_gn_calcField As Double

        Private fc_w_gn_calcFieldSpecified As Boolean

        Private qw_g_outField As Double

        Private qw_g_outFieldSpecified As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gn_ls() As Double
            Get
                Return Me.qw_gn_lsField
            End Get
            Set(value As Double)
                Me.qw_gn_lsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gn_lsSpecified() As Boolean
            Get
                Return Me.qw_gn_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gn_lsFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Written with XmlConvert: 1.5 becomes fc_w_gn_calc="1.5" regardless of locale, and a very
        ''' small value such as 0.00001 may appear in exponent form as 1E-05.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property fc_w_gn_calc() As Double
            Get
                Return Me.fc_w_gn_calcField
            End Get
            Set(value As Double)
                Me.fc_w_gn_calcField = value
            End Set
        End Property

        ''' <summary>
        ''' Clearing this flag on a read object before writing it again drops fc_w_gn_calc from the
        ''' output, while the number stays in the field.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property fc_w_gn_calcSpecified() As Boolean
            Get
                Return Me.fc_w_gn_calcFieldSpecified
            End Get
            Set(value As Boolean)
                Me.fc_w_gn_calcFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' qw_g_out is a separate member from the inherited qw_g_out_req and qw_gs_out; each maps
        ''' to its own attribute and none is computed from another.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_g_out() As Double
            Get
                Return Me.qw_g_outField
            End Get
            Set(value As Double)
                Me.qw_g_outField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_g_outSpecified() As Boolean
            Get
                Return Me.qw_g_outFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_g_outFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Subclass that adds two loss attributes to the shared set. Like the other subclasses, it is
    ''' readable through a base-typed reference only because the base names it in XmlInclude.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
    Public Class risultatiGruppoEffettoJouleMensiliType
        Inherits risultatiGruppoCommonMensiliType

        ''' <summary>
        ''' Independent of the inherited qh_gn_in and qh_gs_out. The class keeps no totals among
        ''' them.
        ''' </summary>
        Private qh_gn_lsField As Double

        Private qh_gn_lsFieldSpecified As Boolean

        Private qw_gn_lsField As Double

        Private qw_gn_lsFieldSpecified As Boolean

        ''' <summary>
        ''' Any Double is accepted and stored as given; the serializer writes it only while
        ''' qh_gn_lsSpecified is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qh_gn_ls() As Double
            Get
                Return Me.qh_gn_lsField
            End Get
            Set(value As Double)
                Me.qh_gn_lsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qh_gn_lsSpecified() As Boolean
            Get
                Return Me.qh_gn_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qh_gn_lsFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property qw_gn_ls() As Double
            Get
                Return Me.qw_gn_lsField
            End Get
            Set(value As Double)
                Me.qw_gn_lsField = value
            End Set
        End Property

        ''' <summary>
        ''' Set to True by the serializer when qw_gn_ls is read. A row read without it keeps
        ''' qw_gn_ls at 0.0 with this flag False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property qw_gn_lsSpecified() As Boolean
            Get
                Return Me.qw_gn_lsFieldSpecified
            End Get
            Set(value As Boolean)
                Me.qw_gn_lsFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
