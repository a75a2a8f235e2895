' Carries one calculation result as an object that XmlSerializer turns into a datiOutput element
' and back: three child objects become nested elements and every other serialized member becomes
' an attribute on that element. Each member is a private field behind a pass-through property, so
' nothing here is computed, validated or cross-checked. Each value-type attribute has a Boolean
' ...Specified companion: the serializer writes the attribute only when that flag is True, and
' sets it to True when it reads the attribute. String members have no flag and are left out simply
' by being Nothing. Callers must set each value and its flag together.
Imports System
Imports System.Diagnostics
Imports System.Xml.Serialization
Imports System.ComponentModel

Namespace CENED_2_0
    
    ''' <summary>
    ''' Serializable lets binary formatters copy every private field, the Specified flags included.
    ''' DebuggerStepThrough makes the debugger step over these one-line accessors instead of
    ''' stopping in each. DesignerCategory code keeps the designer from opening the file as a
    ''' component. AnonymousType says the class has no named schema type of its own. XmlRoot makes a
    ''' datiOutput element in the calculation namespace the document root, and with IsNullable False
    ''' no xsi:nil root is written. XmlSerializer writes members inherited from datiOutputBaseType
    ''' before the ones declared here.
    ''' </summary>
    <System.Serializable(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true, [Namespace]:="http://www.cened.it/cenedplus2/calcolo"),  _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo", IsNullable:=false)>  _
    Public Class datiOutput
        Inherits datiOutputBaseType
        
        ''' <summary>
        ''' Backing store for the only child element that sits in a namespace different from the
        ''' root's. A fresh instance holds Nothing, and it is still Nothing after deserializing a
        ''' document whose certificazione element is missing or carries the root's namespace instead
        ''' of the one its property declares.
        ''' </summary>
        Private certificazioneField As certificazione
        
        ''' <summary>
        ''' Becomes a child element named verificheNzeb in the root's namespace, because its
        ''' property has no XML attribute of its own. While this holds Nothing the element is left
        ''' out of the output, and a reader that finds no such element leaves it Nothing.
        ''' </summary>
        Private verificheNzebField As verificheNzebType
        
        ''' <summary>
        ''' Handled like verificheNzebField: a plain child element named after its property and
        ''' omitted while Nothing. The property name, spelling included, is the element name on the
        ''' wire, so renaming the property changes what readers of the XML must look for.
        ''' </summary>
        Private apeConvenevlarixField As apeConvenevlarixType
        
        ''' <summary>
        ''' Every Double field from here on is declared next to a Boolean twin, and the two must be
        ''' changed together. XmlSerializer writes the Double only while the twin is True, and a new
        ''' instance starts at 0 with the twin False. Until a caller sets both, nothing is written,
        ''' whatever the Double holds.
        ''' </summary>
        Private e_del_gas_yrField As Double
        
        ''' <summary>
        ''' Read and written only through e_del_gas_yrSpecified. After deserializing a document that
        ''' carried the e_del_gas_yr attribute it is True. When the attribute was absent it stays
        ''' False, and e_del_gas_yrField then keeps its default of 0.
        ''' </summary>
        Private e_del_gas_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' A String field with no Specified twin: Nothing already means absent, so the um_gas
        ''' attribute is written whenever this holds a string and omitted when it holds Nothing. On
        ''' read, a missing attribute leaves the field Nothing.
        ''' </summary>
        Private um_gasField As String
        
        ''' <summary>
        ''' Like each e_del_..._yr Double, this pair is paired in declaration order with the um_
        ''' string that follows it. No code links the number to its string, so changing one never
        ''' updates the other.
        ''' </summary>
        Private e_del_gpl_yrField As Double
        
        Private e_del_gpl_yrFieldSpecified As Boolean
        
        Private um_gplField As String
        
        Private e_del_gaso_yrField As Double
        
        Private e_del_gaso_yrFieldSpecified As Boolean
        
        Private um_gasoField As String
        
        Private e_del_olio_yrField As Double
        
        Private e_del_olio_yrFieldSpecified As Boolean
        
        Private um_olioField As String
        
        ''' <summary>
        ''' The e_del_carb_yr pair follows the same two-field layout as the gas, gpl, gaso and olio
        ''' pairs above, with um_carbField as its separate String.
        ''' </summary>
        Private e_del_carb_yrField As Double
        
        Private e_del_carb_yrFieldSpecified As Boolean
        
        Private um_carbField As String
        
        Private e_del_bio_s_yrField As Double
        
        Private e_del_bio_s_yrFieldSpecified As Boolean
        
        Private um_bio_sField As String
        
        Private e_del_bio_l_yrField As Double
        
        Private e_del_bio_l_yrFieldSpecified As Boolean
        
        Private um_bio_lField As String
        
        ''' <summary>
        ''' The e_del_el_yr pair and um_elField are stored side by side, but nothing here checks
        ''' that a unit string is present when the number is flagged as Specified, or the reverse.
        ''' </summary>
        Private e_del_el_yrField As Double
        
        Private e_del_el_yrFieldSpecified As Boolean
        
        Private um_elField As String
        
        Private e_del_th_yrField As Double
        
        Private e_del_th_yrFieldSpecified As Boolean
        
        Private um_thField As String
        
        Private e_del_tc_yrField As Double
        
        Private e_del_tc_yrFieldSpecified As Boolean
        
        Private um_tcField As String
        
        Private e_del_rsu_yrField As Double
        
        Private e_del_rsu_yrFieldSpecified As Boolean
        
        Private um_rsuField As String
        
        Private e_del_sol_yrField As Double
        
        Private e_del_sol_yrFieldSpecified As Boolean
        
        Private um_solField As String
        
        Private e_del_fv_yrField As Double
        
        Private e_del_fv_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' um_fvField, like each um_ string, can be set while the matching e_del_ flag is False.
        ''' The string is then written and the number is not, since only the Double is governed by a
        ''' flag.
        ''' </summary>
        Private um_fvField As String
        
        Private e_del_freec_yrField As Double
        
        Private e_del_freec_yrFieldSpecified As Boolean
        
        Private um_freecField As String
        
        Private e_del_pdc_yrField As Double
        
        Private e_del_pdc_yrFieldSpecified As Boolean
        
        Private um_pdcField As String
        
        Private e_del_wd_yrField As Double
        
        Private e_del_wd_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' um_wdField is the last of the um_ strings; the e_del_ pair that follows has no um_
        ''' partner.
        ''' </summary>
        Private um_wdField As String
        
        ''' <summary>
        ''' e_del_ren_situ_yr is the only e_del_ pair with no um_ string declared after it, so no
        ''' unit attribute travels with it in the XML.
        ''' </summary>
        Private e_del_ren_situ_yrField As Double
        
        Private e_del_ren_situ_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' Start of the ep_ block. For each of the letters h, c, v, w, l and t there are _ren,
        ''' _nren and _tot pairs, followed by overall ep_ren, ep_nren and ep_tot. Each is stored
        ''' independently: nothing adds _ren and _nren to produce _tot, so each total is exactly
        ''' what the caller assigned.
        ''' </summary>
        Private ep_h_renField As Double
        
        Private ep_h_renFieldSpecified As Boolean
        
        Private ep_h_nrenField As Double
        
        Private ep_h_nrenFieldSpecified As Boolean
        
        Private ep_h_totField As Double
        
        Private ep_h_totFieldSpecified As Boolean
        
        Private ep_c_renField As Double
        
        Private ep_c_renFieldSpecified As Boolean
        
        Private ep_c_nrenField As Double
        
        Private ep_c_nrenFieldSpecified As Boolean
        
        Private ep_c_totField As Double
        
        Private ep_c_totFieldSpecified As Boolean
        
        Private ep_v_renField As Double
        
        Private ep_v_renFieldSpecified As Boolean
        
        Private ep_v_nrenField As Double
        
        Private ep_v_nrenFieldSpecified As Boolean
        
        Private ep_v_totField As Double
        
        Private ep_v_totFieldSpecified As Boolean
        
        Private ep_w_renField As Double
        
        Private ep_w_renFieldSpecified As Boolean
        
        Private ep_w_nrenField As Double
        
        Private ep_w_nrenFieldSpecified As Boolean
        
        Private ep_w_totField As Double
        
        Private ep_w_totFieldSpecified As Boolean
        
        Private ep_l_renField As Double
        
        Private ep_l_renFieldSpecified As Boolean
        
        Private ep_l_nrenField As Double
        
        Private ep_l_nrenFieldSpecified As Boolean
        
        Private ep_l_totField As Double
        
        Private ep_l_totFieldSpecified As Boolean
        
        Private ep_t_renField As Double
        
        Private ep_t_renFieldSpecified As Boolean
        
        Private ep_t_nrenField As Double
        
        Private ep_t_nrenFieldSpecified As Boolean
        
        Private ep_t_totField As Double
        
        Private ep_t_totFieldSpecified As Boolean
        
        ''' <summary>
        ''' ep_ren, ep_nren and ep_tot are plain stored pairs too. No code sums the per-letter
        ''' values into them, so after a change to, say, ep_h_ren the overall figures keep their old
        ''' values until reassigned.
        ''' </summary>
        Private ep_renField As Double
        
        Private ep_renFieldSpecified As Boolean
        
        Private ep_nrenField As Double
        
        Private ep_nrenFieldSpecified As Boolean
        
        Private ep_totField As Double
        
        Private ep_totFieldSpecified As Boolean
        
        ''' <summary>
        ''' Start of the qer pairs. Each, including qer itself, is independent storage; none is
        ''' derived from another.
        ''' </summary>
        Private qer_h_w_c_spfField As Double
        
        Private qer_h_w_c_spfFieldSpecified As Boolean
        
        Private qer_hField As Double
        
        Private qer_hFieldSpecified As Boolean
        
        Private qer_wField As Double
        
        Private qer_wFieldSpecified As Boolean
        
        Private qer_w_spfField As Double
        
        Private qer_w_spfFieldSpecified As Boolean
        
        Private qer_hcwField As Double
        
        Private qer_hcwFieldSpecified As Boolean
        
        Private qer_cField As Double
        
        Private qer_cFieldSpecified As Boolean
        
        Private qer_vField As Double
        
        Private qer_vFieldSpecified As Boolean
        
        Private qer_lField As Double
        
        Private qer_lFieldSpecified As Boolean
        
        Private qer_tField As Double
        
        Private qer_tFieldSpecified As Boolean
        
        Private qerField As Double
        
        Private qerFieldSpecified As Boolean
        
        ''' <summary>
        ''' ep_gl_totField is a separate member from ep_totField. Setting one never changes the
        ''' other, and each has its own Specified flag.
        ''' </summary>
        Private ep_gl_totField As Double
        
        Private ep_gl_totFieldSpecified As Boolean
        
        ''' <summary>
        ''' The e_p_ prefix names a second set of members, distinct from the ep_ ones above.
        ''' e_p_h_tot and ep_h_tot, for example, are two attributes with two fields and two flags,
        ''' and writing one leaves the other untouched.
        ''' </summary>
        Private e_p_h_totField As Double
        
        Private e_p_h_totFieldSpecified As Boolean
        
        Private e_p_w_totField As Double
        
        Private e_p_w_totFieldSpecified As Boolean
        
        Private e_p_l_totField As Double
        
        Private e_p_l_totFieldSpecified As Boolean
        
        Private e_p_c_totField As Double
        
        Private e_p_c_totFieldSpecified As Boolean
        
        Private e_p_v_totField As Double
        
        Private e_p_v_totFieldSpecified As Boolean
        
        Private e_p_t_totField As Double
        
        Private e_p_t_totFieldSpecified As Boolean
        
        ''' <summary>
        ''' Per-letter pairs mh_, mw_, mc_, mv_, ml_ and mt_co2_y sit beside an overall m_co2_y.
        ''' Like the ep_ totals, the overall value is stored rather than summed.
        ''' </summary>
        Private mh_co2_yField As Double
        
        Private mh_co2_yFieldSpecified As Boolean
        
        Private mw_co2_yField As Double
        
        Private mw_co2_yFieldSpecified As Boolean
        
        Private mc_co2_yField As Double
        
        Private mc_co2_yFieldSpecified As Boolean
        
        Private mv_co2_yField As Double
        
        Private mv_co2_yFieldSpecified As Boolean
        
        Private ml_co2_yField As Double
        
        Private ml_co2_yFieldSpecified As Boolean
        
        Private mt_co2_yField As Double
        
        Private mt_co2_yFieldSpecified As Boolean
        
        Private m_co2_yField As Double
        
        Private m_co2_yFieldSpecified As Boolean
        
        ''' <summary>
        ''' em_..._co2 pairs are distinct members from the m..._co2_y pairs above; each of the two
        ''' groups has its own fields and flags.
        ''' </summary>
        Private em_h_co2Field As Double
        
        Private em_h_co2FieldSpecified As Boolean
        
        Private em_w_co2Field As Double
        
        Private em_w_co2FieldSpecified As Boolean
        
        Private em_c_co2Field As Double
        
        Private em_c_co2FieldSpecified As Boolean
        
        Private em_v_co2Field As Double
        
        Private em_v_co2FieldSpecified As Boolean
        
        Private em_l_co2Field As Double
        
        Private em_l_co2FieldSpecified As Boolean
        
        Private em_t_co2Field As Double
        
        Private em_t_co2FieldSpecified As Boolean
        
        ''' <summary>
        ''' qb_h_yr, qb_c_yr and qd_hw_yr are independent Double pairs with the usual Specified
        ''' flags.
        ''' </summary>
        Private qb_h_yrField As Double
        
        Private qb_h_yrFieldSpecified As Boolean
        
        Private qb_c_yrField As Double
        
        Private qb_c_yrFieldSpecified As Boolean
        
        Private qd_hw_yrField As Double
        
        Private qd_hw_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' el_el_in, ev_el_in, et_el_in and e_in are four separate pairs; e_in is not computed from
        ''' the other three.
        ''' </summary>
        Private el_el_inField As Double
        
        Private el_el_inFieldSpecified As Boolean
        
        Private ev_el_inField As Double
        
        Private ev_el_inFieldSpecified As Boolean
        
        Private et_el_inField As Double
        
        Private et_el_inFieldSpecified As Boolean
        
        Private e_inField As Double
        
        Private e_inFieldSpecified As Boolean
        
        ''' <summary>
        ''' qh_g_out, qc_g_out and qw_s_in follow; each is just a stored Double with its flag.
        ''' </summary>
        Private qh_g_outField As Double
        
        Private qh_g_outFieldSpecified As Boolean
        
        Private qc_g_outField As Double
        
        Private qc_g_outFieldSpecified As Boolean
        
        Private qw_s_inField As Double
        
        Private qw_s_inFieldSpecified As Boolean
        
        ''' <summary>
        ''' epsilon_g_ pairs exist for the letters h, w, l, c, v and t plus an overall epsilon_g_yr.
        ''' The overall value is stored, not derived from the per-letter ones.
        ''' </summary>
        Private epsilon_g_h_yrField As Double
        
        Private epsilon_g_h_yrFieldSpecified As Boolean
        
        Private epsilon_g_w_yrField As Double
        
        Private epsilon_g_w_yrFieldSpecified As Boolean
        
        Private epsilon_g_l_yrField As Double
        
        Private epsilon_g_l_yrFieldSpecified As Boolean
        
        Private epsilon_g_c_yrField As Double
        
        Private epsilon_g_c_yrFieldSpecified As Boolean
        
        Private epsilon_g_v_yrField As Double
        
        Private epsilon_g_v_yrFieldSpecified As Boolean
        
        Private epsilon_g_t_yrField As Double
        
        Private epsilon_g_t_yrFieldSpecified As Boolean
        
        Private epsilon_g_yrField As Double
        
        Private epsilon_g_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' The epsilon_g?_yr_tot pairs are a second set, separate from the epsilon_g_?_yr set
        ''' above; the two are never reconciled by this code.
        ''' </summary>
        Private epsilon_gh_yr_totField As Double
        
        Private epsilon_gh_yr_totFieldSpecified As Boolean
        
        Private epsilon_gw_yr_totField As Double
        
        Private epsilon_gw_yr_totFieldSpecified As Boolean
        
        Private epsilon_gc_yr_totField As Double
        
        Private epsilon_gc_yr_totFieldSpecified As Boolean
        
        Private epsilon_gv_yr_totField As Double
        
        Private epsilon_gv_yr_totFieldSpecified As Boolean
        
        Private epsilon_gl_yr_totField As Double
        
        Private epsilon_gl_yr_totFieldSpecified As Boolean
        
        Private epsilon_gt_yr_totField As Double
        
        Private epsilon_gt_yr_totFieldSpecified As Boolean
        
        Private epsilon_g_yr_totField As Double
        
        Private epsilon_g_yr_totFieldSpecified As Boolean
        
        ''' <summary>
        ''' Only the letters h, w and c have epsilon_p_ pairs.
        ''' </summary>
        Private epsilon_p_h_yrField As Double
        
        Private epsilon_p_h_yrFieldSpecified As Boolean
        
        Private epsilon_p_w_yrField As Double
        
        Private epsilon_p_w_yrFieldSpecified As Boolean
        
        Private epsilon_p_c_yrField As Double
        
        Private epsilon_p_c_yrFieldSpecified As Boolean
        
        ''' <summary>
        ''' superficieUtileField is a plain Double. Nothing divides or multiplies other members by
        ''' it here, so any value derived from it must be computed before it is stored.
        ''' </summary>
        Private superficieUtileField As Double
        
        Private superficieUtileFieldSpecified As Boolean
        
        ''' <summary>
        ''' Start of the members ending in _rif_prog or _rif_ape. Each suffix gives a separate
        ''' attribute, so a _prog value and its _ape counterpart are stored and flagged
        ''' independently.
        ''' </summary>
        Private ep_gl_tot_rif_progField As Double
        
        Private ep_gl_tot_rif_progFieldSpecified As Boolean
        
        Private ep_gl_tot_rif_apeField As Double
        
        Private ep_gl_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_gl_nren_rif_progField As Double
        
        Private ep_gl_nren_rif_progFieldSpecified As Boolean
        
        Private ep_gl_ren_rif_progField As Double
        
        Private ep_gl_ren_rif_progFieldSpecified As Boolean
        
        Private ep_gl_ren_rif_apeField As Double
        
        Private ep_gl_ren_rif_apeFieldSpecified As Boolean
        
        ''' <summary>
        ''' epsilon_g?_yr_rif pairs exist only for the letters h, w and c.
        ''' </summary>
        Private epsilon_gh_yr_rifField As Double
        
        Private epsilon_gh_yr_rifFieldSpecified As Boolean
        
        Private epsilon_gw_yr_rifField As Double
        
        Private epsilon_gw_yr_rifFieldSpecified As Boolean
        
        Private epsilon_gc_yr_rifField As Double
        
        Private epsilon_gc_yr_rifFieldSpecified As Boolean
        
        ''' <summary>
        ''' Integer field with a Specified twin. On read, the attribute must hold an integer literal
        ''' such as 3; text like 3.0 or a number beyond the Int32 range makes deserialization fail.
        ''' </summary>
        Private codificaClassificazioneField As Integer
        
        Private codificaClassificazioneFieldSpecified As Boolean
        
        ''' <summary>
        ''' String with no flag: the classeRif attribute is written whenever this is not Nothing,
        ''' and its text is never checked against any list of values.
        ''' </summary>
        Private classeRifField As String
        
        ''' <summary>
        ''' Enum-typed field. While its flag is False the enum is not written at all. A fresh
        ''' instance holds the enum's zero value, which is indistinguishable from a value actually
        ''' read unless the flag is checked.
        ''' </summary>
        Private indicatorePrestazioneInvernaleField As emoticonIndicatorePrestazione
        
        Private indicatorePrestazioneInvernaleFieldSpecified As Boolean
        
        ''' <summary>
        ''' trasmittanzaTermicaPeriodicaMedia and areaSolareEquivalente are plain Double pairs
        ''' sitting between the two enum members.
        ''' </summary>
        Private trasmittanzaTermicaPeriodicaMediaField As Double
        
        Private trasmittanzaTermicaPeriodicaMediaFieldSpecified As Boolean
        
        Private areaSolareEquivalenteField As Double
        
        Private areaSolareEquivalenteFieldSpecified As Boolean
        
        ''' <summary>
        ''' Shares the enum type of indicatorePrestazioneInvernaleField but has its own field and
        ''' flag, so the two can hold different values or one can be absent.
        ''' </summary>
        Private indicatorePrestazioneEstivaField As emoticonIndicatorePrestazione
        
        Private indicatorePrestazioneEstivaFieldSpecified As Boolean
        
        ''' <summary>
        ''' ep_h_nd and ep_c_nd, and their _rif variants, are four more independent Double pairs.
        ''' </summary>
        Private ep_h_ndField As Double
        
        Private ep_h_ndFieldSpecified As Boolean
        
        Private ep_c_ndField As Double
        
        Private ep_c_ndFieldSpecified As Boolean
        
        Private ep_h_nd_rifField As Double
        
        Private ep_h_nd_rifFieldSpecified As Boolean
        
        Private ep_c_nd_rifField As Double
        
        Private ep_c_nd_rifFieldSpecified As Boolean
        
        ''' <summary>
        ''' h_primo_t is a single Double pair; no code here reads it.
        ''' </summary>
        Private h_primo_tField As Double
        
        Private h_primo_tFieldSpecified As Boolean
        
        ''' <summary>
        ''' A second Integer member with a Specified flag. It is unrelated in code to the String
        ''' destinazionePrevalenteField further down: the two are separate attributes, and nothing
        ''' keeps them in step.
        ''' </summary>
        Private destinazioneUsoPrevalenteField As Integer
        
        Private destinazioneUsoPrevalenteFieldSpecified As Boolean
        
        ''' <summary>
        ''' Start of the e_p_ reference block. For each letter h, w, c, l, v and t there are tot,
        ''' nren and ren members, each with _rif_prog and _rif_ape forms, giving six pairs per
        ''' letter. All are stored as given.
        ''' </summary>
        Private e_p_h_tot_rif_progField As Double
        
        Private e_p_h_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_h_tot_rif_apeField As Double
        
        Private e_p_h_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_h_nren_rif_progField As Double
        
        Private e_p_h_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_h_nren_rif_apeField As Double
        
        Private e_p_h_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_h_ren_rif_progField As Double
        
        Private e_p_h_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_h_ren_rif_apeField As Double
        
        Private e_p_h_ren_rif_apeFieldSpecified As Boolean
        
        Private e_p_w_tot_rif_progField As Double
        
        Private e_p_w_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_w_tot_rif_apeField As Double
        
        Private e_p_w_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_w_nren_rif_progField As Double
        
        Private e_p_w_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_w_nren_rif_apeField As Double
        
        Private e_p_w_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_w_ren_rif_progField As Double
        
        Private e_p_w_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_w_ren_rif_apeField As Double
        
        Private e_p_w_ren_rif_apeFieldSpecified As Boolean
        
        Private e_p_c_tot_rif_progField As Double
        
        Private e_p_c_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_c_tot_rif_apeField As Double
        
        Private e_p_c_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_c_nren_rif_progField As Double
        
        Private e_p_c_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_c_nren_rif_apeField As Double
        
        Private e_p_c_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_c_ren_rif_progField As Double
        
        Private e_p_c_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_c_ren_rif_apeField As Double
        
        Private e_p_c_ren_rif_apeFieldSpecified As Boolean
        
        Private e_p_l_tot_rif_progField As Double
        
        Private e_p_l_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_l_tot_rif_apeField As Double
        
        Private e_p_l_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_l_nren_rif_progField As Double
        
        Private e_p_l_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_l_nren_rif_apeField As Double
        
        Private e_p_l_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_l_ren_rif_progField As Double
        
        Private e_p_l_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_l_ren_rif_apeField As Double
        
        Private e_p_l_ren_rif_apeFieldSpecified As Boolean
        
        Private e_p_v_tot_rif_progField As Double
        
        Private e_p_v_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_v_tot_rif_apeField As Double
        
        Private e_p_v_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_v_nren_rif_progField As Double
        
        Private e_p_v_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_v_nren_rif_apeField As Double
        
        Private e_p_v_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_v_ren_rif_progField As Double
        
        Private e_p_v_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_v_ren_rif_apeField As Double
        
        Private e_p_v_ren_rif_apeFieldSpecified As Boolean
        
        Private e_p_t_tot_rif_progField As Double
        
        Private e_p_t_tot_rif_progFieldSpecified As Boolean
        
        Private e_p_t_tot_rif_apeField As Double
        
        Private e_p_t_tot_rif_apeFieldSpecified As Boolean
        
        Private e_p_t_nren_rif_progField As Double
        
        Private e_p_t_nren_rif_progFieldSpecified As Boolean
        
        Private e_p_t_nren_rif_apeField As Double
        
        Private e_p_t_nren_rif_apeFieldSpecified As Boolean
        
        Private e_p_t_ren_rif_progField As Double
        
        Private e_p_t_ren_rif_progFieldSpecified As Boolean
        
        Private e_p_t_ren_rif_apeField As Double
        
        Private e_p_t_ren_rif_apeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Overall ep_tot, ep_nren and ep_ren reference pairs in _prog and _ape forms; not summed
        ''' from the per-letter ones.
        ''' </summary>
        Private ep_tot_rif_progField As Double
        
        Private ep_tot_rif_progFieldSpecified As Boolean
        
        Private ep_tot_rif_apeField As Double
        
        Private ep_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_nren_rif_progField As Double
        
        Private ep_nren_rif_progFieldSpecified As Boolean
        
        Private ep_nren_rif_apeField As Double
        
        Private ep_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_ren_rif_progField As Double
        
        Private ep_ren_rif_progFieldSpecified As Boolean
        
        Private ep_ren_rif_apeField As Double
        
        Private ep_ren_rif_apeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Per-letter ep_ reference pairs for h, w, c, l, v and t, in the same tot/nren/ren times
        ''' prog/ape layout as the e_p_ block but stored in separate fields.
        ''' </summary>
        Private ep_h_tot_rif_progField As Double
        
        Private ep_h_tot_rif_progFieldSpecified As Boolean
        
        Private ep_h_tot_rif_apeField As Double
        
        Private ep_h_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_h_nren_rif_progField As Double
        
        Private ep_h_nren_rif_progFieldSpecified As Boolean
        
        Private ep_h_nren_rif_apeField As Double
        
        Private ep_h_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_h_ren_rif_progField As Double
        
        Private ep_h_ren_rif_progFieldSpecified As Boolean
        
        Private ep_h_ren_rif_apeField As Double
        
        Private ep_h_ren_rif_apeFieldSpecified As Boolean
        
        Private ep_w_tot_rif_progField As Double
        
        Private ep_w_tot_rif_progFieldSpecified As Boolean
        
        Private ep_w_tot_rif_apeField As Double
        
        Private ep_w_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_w_nren_rif_progField As Double
        
        Private ep_w_nren_rif_progFieldSpecified As Boolean
        
        Private ep_w_nren_rif_apeField As Double
        
        Private ep_w_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_w_ren_rif_progField As Double
        
        Private ep_w_ren_rif_progFieldSpecified As Boolean
        
        Private ep_w_ren_rif_apeField As Double
        
        Private ep_w_ren_rif_apeFieldSpecified As Boolean
        
        Private ep_c_tot_rif_progField As Double
        
        Private ep_c_tot_rif_progFieldSpecified As Boolean
        
        Private ep_c_tot_rif_apeField As Double
        
        Private ep_c_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_c_nren_rif_progField As Double
        
        Private ep_c_nren_rif_progFieldSpecified As Boolean
        
        Private ep_c_nren_rif_apeField As Double
        
        Private ep_c_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_c_ren_rif_progField As Double
        
        Private ep_c_ren_rif_progFieldSpecified As Boolean
        
        Private ep_c_ren_rif_apeField As Double
        
        Private ep_c_ren_rif_apeFieldSpecified As Boolean
        
        Private ep_l_tot_rif_progField As Double
        
        Private ep_l_tot_rif_progFieldSpecified As Boolean
        
        Private ep_l_tot_rif_apeField As Double
        
        Private ep_l_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_l_nren_rif_progField As Double
        
        Private ep_l_nren_rif_progFieldSpecified As Boolean
        
        Private ep_l_nren_rif_apeField As Double
        
        Private ep_l_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_l_ren_rif_progField As Double
        
        Private ep_l_ren_rif_progFieldSpecified As Boolean
        
        Private ep_l_ren_rif_apeField As Double
        
        Private ep_l_ren_rif_apeFieldSpecified As Boolean
        
        Private ep_v_tot_rif_progField As Double
        
        Private ep_v_tot_rif_progFieldSpecified As Boolean
        
        Private ep_v_tot_rif_apeField As Double
        
        Private ep_v_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_v_nren_rif_progField As Double
        
        Private ep_v_nren_rif_progFieldSpecified As Boolean
        
        Private ep_v_nren_rif_apeField As Double
        
        Private ep_v_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_v_ren_rif_progField As Double
        
        Private ep_v_ren_rif_progFieldSpecified As Boolean
        
        Private ep_v_ren_rif_apeField As Double
        
        Private ep_v_ren_rif_apeFieldSpecified As Boolean
        
        Private ep_t_tot_rif_progField As Double
        
        Private ep_t_tot_rif_progFieldSpecified As Boolean
        
        Private ep_t_tot_rif_apeField As Double
        
        Private ep_t_tot_rif_apeFieldSpecified As Boolean
        
        Private ep_t_nren_rif_progField As Double
        
        Private ep_t_nren_rif_progFieldSpecified As Boolean
        
        Private ep_t_nren_rif_apeField As Double
        
        Private ep_t_nren_rif_apeFieldSpecified As Boolean
        
        Private ep_t_ren_rif_progField As Double
        
        Private ep_t_ren_rif_progFieldSpecified As Boolean
        
        Private ep_t_ren_rif_apeField As Double
        
        Private ep_t_ren_rif_apeFieldSpecified As Boolean
        
        ''' <summary>
        ''' Boolean members with Specified twins. The flag is what tells an absent attribute from an
        ''' explicit false: both leave the Boolean False, and only the flag differs.
        ''' </summary>
        Private simulatoHField As Boolean
        
        Private simulatoHFieldSpecified As Boolean
        
        Private simulatoWField As Boolean
        
        Private simulatoWFieldSpecified As Boolean
        
        Private simulatoCField As Boolean
        
        Private simulatoCFieldSpecified As Boolean
        
        Private zona_c2Field As Boolean
        
        Private zona_c2FieldSpecified As Boolean
        
        ''' <summary>
        ''' String with no flag. The destinazionePrevalente attribute is present exactly when this
        ''' is not Nothing.
        ''' </summary>
        Private destinazionePrevalenteField As String
        
        ''' <summary>
        ''' climaCustom and the edificioSenzaImpianto and zone_senzaImpianto Booleans follow the
        ''' same Boolean-plus-flag layout as simulatoH.
        ''' </summary>
        Private climaCustomField As Boolean
        
        Private climaCustomFieldSpecified As Boolean
        
        Private edificioSenzaImpiantoRiscField As Boolean
        
        Private edificioSenzaImpiantoRiscFieldSpecified As Boolean
        
        Private edificioSenzaImpiantoAcsField As Boolean
        
        Private edificioSenzaImpiantoAcsFieldSpecified As Boolean
        
        Private zone_senzaImpiantoHField As Boolean
        
        Private zone_senzaImpiantoHFieldSpecified As Boolean
        
        Private zone_senzaImpiantoWField As Boolean
        
        Private zone_senzaImpiantoWFieldSpecified As Boolean
        
        ''' <summary>
        ''' XmlElementAttribute with a namespace moves certificazione into a namespace other than
        ''' the one set on the class, so readers must match that namespace or the element is treated
        ''' as unknown and skipped.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
        Public Property certificazione() As certificazione
            Get
                ' Returns the stored reference itself; changes made through it alter this object's
                ' output too.
                Return Me.certificazioneField
            End Get
            Set
                ' Any certificazione instance or Nothing is accepted; Nothing makes the serializer
                ' omit the element.
                Me.certificazioneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' No XML attribute here, so XmlSerializer maps this to a child element with the property's
        ''' name in the class's namespace.
        ''' </summary>
        Public Property verificheNzeb() As verificheNzebType
            Get
                Return Me.verificheNzebField
            End Get
            Set
                ' Replaces the whole child object; assigning Nothing drops the element from the
                ' next write.
                Me.verificheNzebField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same default element mapping as verificheNzeb; the element is named apeConvenevlarix.
        ''' </summary>
        Public Property apeConvenevlarix() As apeConvenevlarixType
            Get
                Return Me.apeConvenevlarixField
            End Get
            Set
                ' Accepts Nothing, which removes the element from the output.
                Me.apeConvenevlarixField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an unqualified attribute named e_del_gas_yr, with XmlConvert's
        ''' culture-independent format, so 1234.5 always appears as "1234.5" with a dot, never a
        ''' comma. On read, "1234,5" makes Deserialize throw an InvalidOperationException.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_gas_yr() As Double
            Get
                ' Returns the stored number even while e_del_gas_yrSpecified is False, so 0 here
                ' can mean either a real zero or an attribute that was never read.
                Return Me.e_del_gas_yrField
            End Get
            Set
                ' Stores any Double without checks: -2, NaN and infinities are kept and later
                ' written as "-2", "NaN" or "INF". The flag is not touched, so assigning here
                ' alone does not make the value appear in the XML.
                Me.e_del_gas_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag from becoming an attribute, while the ...Specified naming lets
        ''' XmlSerializer use it to decide whether e_del_gas_yr is emitted and to record whether it
        ''' was present on read.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_gas_yrSpecified() As Boolean
            Get
                ' Reports only the flag, never the value: e_del_gas_yr = 50 with this False is
                ' still left out of the output.
                Return Me.e_del_gas_yrFieldSpecified
            End Get
            Set
                ' Setting True with no value assigned writes e_del_gas_yr="0"; setting False hides
                ' whatever value is stored.
                Me.e_del_gas_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' No Specified companion: um_gas is written whenever it is not Nothing. Characters such as
        ''' &amp; or &lt; are escaped by the serializer, so the raw string can hold them.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_gas() As String
            Get
                Return Me.um_gasField
            End Get
            Set
                ' Stores any string, Nothing included, without trimming or checking.
                Me.um_gasField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as e_del_gas_yr: e_del_gpl_yr = 80 with e_del_gpl_yrSpecified True gives
        ''' e_del_gpl_yr="80" on the root element; with the flag False the attribute is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_gpl_yr() As Double
            Get
                Return Me.e_del_gpl_yrField
            End Get
            Set
                Me.e_del_gpl_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' After reading a document that omits e_del_gpl_yr this stays False and e_del_gpl_yr reads
        ''' 0; if the document holds e_del_gpl_yr="0", this becomes True with the same 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_gpl_yrSpecified() As Boolean
            Get
                Return Me.e_del_gpl_yrFieldSpecified
            End Get
            Set
                Me.e_del_gpl_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_gpl is independent of e_del_gpl_yrSpecified; a unit string is written even if the
        ''' number is not.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_gpl() As String
            Get
                Return Me.um_gplField
            End Get
            Set
                Me.um_gplField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_gaso_yr keeps the full Double as stored; nothing rounds it before writing, so 0.1
        ''' + 0.2 is written with all its digits.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_gaso_yr() As Double
            Get
                Return Me.e_del_gaso_yrField
            End Get
            Set
                Me.e_del_gaso_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_gaso_yr; must be set to True alongside the value for the number to be
        ''' emitted.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_gaso_yrSpecified() As Boolean
            Get
                Return Me.e_del_gaso_yrFieldSpecified
            End Get
            Set
                Me.e_del_gaso_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_gaso is emitted when not Nothing; its content is never validated.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_gaso() As String
            Get
                Return Me.um_gasoField
            End Get
            Set
                Me.um_gasoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_olio_yr: set e_del_olio_yr = 12 and e_del_olio_yrSpecified = True to get
        ''' e_del_olio_yr="12"; forgetting the flag silently drops it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_olio_yr() As Double
            Get
                Return Me.e_del_olio_yrField
            End Get
            Set
                Me.e_del_olio_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Deserialization sets this True only when an e_del_olio_yr attribute is present in the
        ''' document.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_olio_yrSpecified() As Boolean
            Get
                Return Me.e_del_olio_yrFieldSpecified
            End Get
            Set
                Me.e_del_olio_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_olio: Nothing omits the attribute, any other string is written as is.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_olio() As String
            Get
                Return Me.um_olioField
            End Get
            Set
                Me.um_olioField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_carb_yr follows the usual rule: a negative value such as -5 is written as "-5"
        ''' because nothing here rejects it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_carb_yr() As Double
            Get
                Return Me.e_del_carb_yrField
            End Get
            Set
                Me.e_del_carb_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_carb_yr; its default of False is what keeps a new instance's 0 out of the
        ''' XML.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_carb_yrSpecified() As Boolean
            Get
                Return Me.e_del_carb_yrFieldSpecified
            End Get
            Set
                Me.e_del_carb_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_carb string attribute, omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_carb() As String
            Get
                Return Me.um_carbField
            End Get
            Set
                Me.um_carbField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_bio_s_yr: a value of 1E+20 is written in exponent form by XmlConvert and read back
        ''' unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_bio_s_yr() As Double
            Get
                Return Me.e_del_bio_s_yrField
            End Get
            Set
                Me.e_del_bio_s_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag controlling emission of e_del_bio_s_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_bio_s_yrSpecified() As Boolean
            Get
                Return Me.e_del_bio_s_yrFieldSpecified
            End Get
            Set
                Me.e_del_bio_s_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_bio_s is written whenever set, independent of any flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_bio_s() As String
            Get
                Return Me.um_bio_sField
            End Get
            Set
                Me.um_bio_sField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_bio_l_yr is stored exactly as assigned and only appears in output while its flag
        ''' is True.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_bio_l_yr() As Double
            Get
                Return Me.e_del_bio_l_yrField
            End Get
            Set
                Me.e_del_bio_l_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Reading a document carrying e_del_bio_l_yr="3.5" sets this True and the value to 3.5.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_bio_l_yrSpecified() As Boolean
            Get
                Return Me.e_del_bio_l_yrFieldSpecified
            End Get
            Set
                Me.e_del_bio_l_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_bio_l string attribute; Nothing leaves it out.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_bio_l() As String
            Get
                Return Me.um_bio_lField
            End Get
            Set
                Me.um_bio_lField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_el_yr: assigning 2400 then reading the property back returns 2400 whatever the
        ''' flag says; the flag affects only serialization.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_el_yr() As Double
            Get
                Return Me.e_del_el_yrField
            End Get
            Set
                Me.e_del_el_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_el_yr; clearing it to False after a read removes the attribute from the
        ''' next write without changing the stored value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_el_yrSpecified() As Boolean
            Get
                Return Me.e_del_el_yrFieldSpecified
            End Get
            Set
                Me.e_del_el_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_el string attribute, omitted when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_el() As String
            Get
                Return Me.um_elField
            End Get
            Set
                Me.um_elField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_th_yr pair; an XML value of "INF" reads back as positive infinity, and "-INF" as
        ''' negative infinity.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_th_yr() As Double
            Get
                Return Me.e_del_th_yrField
            End Get
            Set
                Me.e_del_th_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_th_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_th_yrSpecified() As Boolean
            Get
                Return Me.e_del_th_yrFieldSpecified
            End Get
            Set
                Me.e_del_th_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_th string attribute; stored and returned without change.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_th() As String
            Get
                Return Me.um_thField
            End Get
            Set
                Me.um_thField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_tc_yr pair; attribute text that is not a number, such as "n/a", makes the whole
        ''' Deserialize call fail rather than leaving this 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_tc_yr() As Double
            Get
                Return Me.e_del_tc_yrField
            End Get
            Set
                Me.e_del_tc_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_tc_yr; set by the serializer only on a successful read of the attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_tc_yrSpecified() As Boolean
            Get
                Return Me.e_del_tc_yrFieldSpecified
            End Get
            Set
                Me.e_del_tc_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_tc string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_tc() As String
            Get
                Return Me.um_tcField
            End Get
            Set
                Me.um_tcField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_rsu_yr: with the flag True and the value left at its default, the output contains
        ''' e_del_rsu_yr="0".
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_rsu_yr() As Double
            Get
                Return Me.e_del_rsu_yrField
            End Get
            Set
                Me.e_del_rsu_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_rsu_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_rsu_yrSpecified() As Boolean
            Get
                Return Me.e_del_rsu_yrFieldSpecified
            End Get
            Set
                Me.e_del_rsu_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_rsu string attribute; Nothing omits it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_rsu() As String
            Get
                Return Me.um_rsuField
            End Get
            Set
                Me.um_rsuField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_sol_yr pair, same write and read rules as the other e_del_ members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_sol_yr() As Double
            Get
                Return Me.e_del_sol_yrField
            End Get
            Set
                Me.e_del_sol_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_sol_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_sol_yrSpecified() As Boolean
            Get
                Return Me.e_del_sol_yrFieldSpecified
            End Get
            Set
                Me.e_del_sol_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_sol string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_sol() As String
            Get
                Return Me.um_solField
            End Get
            Set
                Me.um_solField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_fv_yr: a stored NaN with the flag True is written as "NaN" and reads back as NaN,
        ''' which compares unequal even to itself.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_fv_yr() As Double
            Get
                Return Me.e_del_fv_yrField
            End Get
            Set
                Me.e_del_fv_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_fv_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_fv_yrSpecified() As Boolean
            Get
                Return Me.e_del_fv_yrFieldSpecified
            End Get
            Set
                Me.e_del_fv_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_fv string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_fv() As String
            Get
                Return Me.um_fvField
            End Get
            Set
                Me.um_fvField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_freec_yr pair; the value and its flag are separate fields, so copying one object
        ''' to another needs both copied.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_freec_yr() As Double
            Get
                Return Me.e_del_freec_yrField
            End Get
            Set
                Me.e_del_freec_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_freec_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_freec_yrSpecified() As Boolean
            Get
                Return Me.e_del_freec_yrFieldSpecified
            End Get
            Set
                Me.e_del_freec_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_freec string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_freec() As String
            Get
                Return Me.um_freecField
            End Get
            Set
                Me.um_freecField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_pdc_yr pair; stored without range checks.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_pdc_yr() As Double
            Get
                Return Me.e_del_pdc_yrField
            End Get
            Set
                Me.e_del_pdc_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_pdc_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_pdc_yrSpecified() As Boolean
            Get
                Return Me.e_del_pdc_yrFieldSpecified
            End Get
            Set
                Me.e_del_pdc_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_pdc string attribute.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_pdc() As String
            Get
                Return Me.um_pdcField
            End Get
            Set
                Me.um_pdcField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_wd_yr pair, the last e_del_ member that has a um_ partner.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_wd_yr() As Double
            Get
                Return Me.e_del_wd_yrField
            End Get
            Set
                Me.e_del_wd_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_wd_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_wd_yrSpecified() As Boolean
            Get
                Return Me.e_del_wd_yrFieldSpecified
            End Get
            Set
                Me.e_del_wd_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' um_wd string attribute, written whenever not Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property um_wd() As String
            Get
                Return Me.um_wdField
            End Get
            Set
                Me.um_wdField = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_del_ren_situ_yr has no um_ attribute after it, so only the number is emitted for it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_del_ren_situ_yr() As Double
            Get
                Return Me.e_del_ren_situ_yrField
            End Get
            Set
                Me.e_del_ren_situ_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_del_ren_situ_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_del_ren_situ_yrSpecified() As Boolean
            Get
                Return Me.e_del_ren_situ_yrFieldSpecified
            End Get
            Set
                Me.e_del_ren_situ_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_ren is one of three h pairs; assigning it does not change ep_h_tot. For example
        ''' ep_h_ren = 10 and ep_h_nren = 40 still leave ep_h_tot at whatever was last stored, 0 on
        ''' a new instance.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_ren() As Double
            Get
                Return Me.ep_h_renField
            End Get
            Set
                Me.ep_h_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_h_ren; each of the three h pairs needs its own flag set.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_renSpecified() As Boolean
            Get
                Return Me.ep_h_renFieldSpecified
            End Get
            Set
                Me.ep_h_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_nren pair, stored independently of ep_h_ren and ep_h_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_nren() As Double
            Get
                Return Me.ep_h_nrenField
            End Get
            Set
                Me.ep_h_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_h_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_nrenSpecified() As Boolean
            Get
                Return Me.ep_h_nrenFieldSpecified
            End Get
            Set
                Me.ep_h_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_tot is never recomputed here; if the caller sets ep_h_tot = 50 while the other two
        ''' h values add up to 45, both figures are written as they stand.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_tot() As Double
            Get
                Return Me.ep_h_totField
            End Get
            Set
                Me.ep_h_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_h_tot; with it False the total is omitted even if the two parts are written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_totSpecified() As Boolean
            Get
                Return Me.ep_h_totFieldSpecified
            End Get
            Set
                Me.ep_h_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_ren pair, stored and flagged separately from ep_c_nren and ep_c_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_ren() As Double
            Get
                Return Me.ep_c_renField
            End Get
            Set
                Me.ep_c_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_c_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_renSpecified() As Boolean
            Get
                Return Me.ep_c_renFieldSpecified
            End Get
            Set
                Me.ep_c_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_nren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_nren() As Double
            Get
                Return Me.ep_c_nrenField
            End Get
            Set
                Me.ep_c_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_c_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_nrenSpecified() As Boolean
            Get
                Return Me.ep_c_nrenFieldSpecified
            End Get
            Set
                Me.ep_c_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_tot pair, not derived from the two c parts.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_tot() As Double
            Get
                Return Me.ep_c_totField
            End Get
            Set
                Me.ep_c_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_c_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_totSpecified() As Boolean
            Get
                Return Me.ep_c_totFieldSpecified
            End Get
            Set
                Me.ep_c_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_v_ren pair; the v group repeats the h and c layout.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_ren() As Double
            Get
                Return Me.ep_v_renField
            End Get
            Set
                Me.ep_v_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_v_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_renSpecified() As Boolean
            Get
                Return Me.ep_v_renFieldSpecified
            End Get
            Set
                Me.ep_v_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_v_nren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_nren() As Double
            Get
                Return Me.ep_v_nrenField
            End Get
            Set
                Me.ep_v_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_v_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_nrenSpecified() As Boolean
            Get
                Return Me.ep_v_nrenFieldSpecified
            End Get
            Set
                Me.ep_v_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_v_tot pair, stored as assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_tot() As Double
            Get
                Return Me.ep_v_totField
            End Get
            Set
                Me.ep_v_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_v_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_totSpecified() As Boolean
            Get
                Return Me.ep_v_totFieldSpecified
            End Get
            Set
                Me.ep_v_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_w_ren pair; note the w group is declared after v, and attributes are written in this
        ''' declaration order, though XML gives attribute order no meaning.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_ren() As Double
            Get
                Return Me.ep_w_renField
            End Get
            Set
                Me.ep_w_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_w_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_renSpecified() As Boolean
            Get
                Return Me.ep_w_renFieldSpecified
            End Get
            Set
                Me.ep_w_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_w_nren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_nren() As Double
            Get
                Return Me.ep_w_nrenField
            End Get
            Set
                Me.ep_w_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_w_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_nrenSpecified() As Boolean
            Get
                Return Me.ep_w_nrenFieldSpecified
            End Get
            Set
                Me.ep_w_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_w_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_tot() As Double
            Get
                Return Me.ep_w_totField
            End Get
            Set
                Me.ep_w_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_w_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_totSpecified() As Boolean
            Get
                Return Me.ep_w_totFieldSpecified
            End Get
            Set
                Me.ep_w_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_l_ren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_ren() As Double
            Get
                Return Me.ep_l_renField
            End Get
            Set
                Me.ep_l_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_l_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_renSpecified() As Boolean
            Get
                Return Me.ep_l_renFieldSpecified
            End Get
            Set
                Me.ep_l_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_l_nren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_nren() As Double
            Get
                Return Me.ep_l_nrenField
            End Get
            Set
                Me.ep_l_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_l_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_nrenSpecified() As Boolean
            Get
                Return Me.ep_l_nrenFieldSpecified
            End Get
            Set
                Me.ep_l_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_l_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_tot() As Double
            Get
                Return Me.ep_l_totField
            End Get
            Set
                Me.ep_l_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_l_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_totSpecified() As Boolean
            Get
                Return Me.ep_l_totFieldSpecified
            End Get
            Set
                Me.ep_l_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_t_ren pair, last of the per-letter ep_ groups.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_ren() As Double
            Get
                Return Me.ep_t_renField
            End Get
            Set
                Me.ep_t_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_t_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_renSpecified() As Boolean
            Get
                Return Me.ep_t_renFieldSpecified
            End Get
            Set
                Me.ep_t_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_t_nren pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_nren() As Double
            Get
                Return Me.ep_t_nrenField
            End Get
            Set
                Me.ep_t_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_t_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_nrenSpecified() As Boolean
            Get
                Return Me.ep_t_nrenFieldSpecified
            End Get
            Set
                Me.ep_t_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_t_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_tot() As Double
            Get
                Return Me.ep_t_totField
            End Get
            Set
                Me.ep_t_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_t_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_totSpecified() As Boolean
            Get
                Return Me.ep_t_totFieldSpecified
            End Get
            Set
                Me.ep_t_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_ren is stored, not summed: per-letter ep_?_ren values of 5, 3 and 2 do not make this
        ''' 10 unless the caller assigns 10.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_ren() As Double
            Get
                Return Me.ep_renField
            End Get
            Set
                Me.ep_renField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_ren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_renSpecified() As Boolean
            Get
                Return Me.ep_renFieldSpecified
            End Get
            Set
                Me.ep_renFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_nren pair, independent of the per-letter nren values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_nren() As Double
            Get
                Return Me.ep_nrenField
            End Get
            Set
                Me.ep_nrenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_nrenSpecified() As Boolean
            Get
                Return Me.ep_nrenFieldSpecified
            End Get
            Set
                Me.ep_nrenFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_tot pair; like the per-letter totals, nothing checks it against ep_ren plus ep_nren.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_tot() As Double
            Get
                Return Me.ep_totField
            End Get
            Set
                Me.ep_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_totSpecified() As Boolean
            Get
                Return Me.ep_totFieldSpecified
            End Get
            Set
                Me.ep_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_h_w_c_spf pair; a stored Double with no link to qer_h, qer_w or qer_c.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_h_w_c_spf() As Double
            Get
                Return Me.qer_h_w_c_spfField
            End Get
            Set
                Me.qer_h_w_c_spfField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_h_w_c_spf.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_h_w_c_spfSpecified() As Boolean
            Get
                Return Me.qer_h_w_c_spfFieldSpecified
            End Get
            Set
                Me.qer_h_w_c_spfFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_h pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_h() As Double
            Get
                Return Me.qer_hField
            End Get
            Set
                Me.qer_hField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_h.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_hSpecified() As Boolean
            Get
                Return Me.qer_hFieldSpecified
            End Get
            Set
                Me.qer_hFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_w pair, separate from qer_w_spf below.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_w() As Double
            Get
                Return Me.qer_wField
            End Get
            Set
                Me.qer_wField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_w.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_wSpecified() As Boolean
            Get
                Return Me.qer_wFieldSpecified
            End Get
            Set
                Me.qer_wFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_w_spf pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_w_spf() As Double
            Get
                Return Me.qer_w_spfField
            End Get
            Set
                Me.qer_w_spfField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_w_spf.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_w_spfSpecified() As Boolean
            Get
                Return Me.qer_w_spfFieldSpecified
            End Get
            Set
                Me.qer_w_spfFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_hcw pair; not computed from qer_h, qer_c and qer_w.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_hcw() As Double
            Get
                Return Me.qer_hcwField
            End Get
            Set
                Me.qer_hcwField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_hcw.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_hcwSpecified() As Boolean
            Get
                Return Me.qer_hcwFieldSpecified
            End Get
            Set
                Me.qer_hcwFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_c pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_c() As Double
            Get
                Return Me.qer_cField
            End Get
            Set
                Me.qer_cField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_c.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_cSpecified() As Boolean
            Get
                Return Me.qer_cFieldSpecified
            End Get
            Set
                Me.qer_cFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_v pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_v() As Double
            Get
                Return Me.qer_vField
            End Get
            Set
                Me.qer_vField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_v.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_vSpecified() As Boolean
            Get
                Return Me.qer_vFieldSpecified
            End Get
            Set
                Me.qer_vFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_l pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_l() As Double
            Get
                Return Me.qer_lField
            End Get
            Set
                Me.qer_lField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_l.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_lSpecified() As Boolean
            Get
                Return Me.qer_lFieldSpecified
            End Get
            Set
                Me.qer_lFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer_t pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer_t() As Double
            Get
                Return Me.qer_tField
            End Get
            Set
                Me.qer_tField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer_t.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qer_tSpecified() As Boolean
            Get
                Return Me.qer_tFieldSpecified
            End Get
            Set
                Me.qer_tFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qer pair; a plain stored value, not the sum of the qer_ members above.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qer() As Double
            Get
                Return Me.qerField
            End Get
            Set
                Me.qerField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qer.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qerSpecified() As Boolean
            Get
                Return Me.qerFieldSpecified
            End Get
            Set
                Me.qerFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_tot pair; distinct from ep_tot, so both may be written with different numbers.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_tot() As Double
            Get
                Return Me.ep_gl_totField
            End Get
            Set
                Me.ep_gl_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_totSpecified() As Boolean
            Get
                Return Me.ep_gl_totFieldSpecified
            End Get
            Set
                Me.ep_gl_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_tot is a different attribute from ep_h_tot; setting e_p_h_tot = 30 leaves ep_h_tot
        ''' as it was.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_tot() As Double
            Get
                Return Me.e_p_h_totField
            End Get
            Set
                Me.e_p_h_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_totSpecified() As Boolean
            Get
                Return Me.e_p_h_totFieldSpecified
            End Get
            Set
                Me.e_p_h_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_tot pair, separate from ep_w_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_tot() As Double
            Get
                Return Me.e_p_w_totField
            End Get
            Set
                Me.e_p_w_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_w_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_totSpecified() As Boolean
            Get
                Return Me.e_p_w_totFieldSpecified
            End Get
            Set
                Me.e_p_w_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_l_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_tot() As Double
            Get
                Return Me.e_p_l_totField
            End Get
            Set
                Me.e_p_l_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_l_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_totSpecified() As Boolean
            Get
                Return Me.e_p_l_totFieldSpecified
            End Get
            Set
                Me.e_p_l_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_tot() As Double
            Get
                Return Me.e_p_c_totField
            End Get
            Set
                Me.e_p_c_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_c_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_totSpecified() As Boolean
            Get
                Return Me.e_p_c_totFieldSpecified
            End Get
            Set
                Me.e_p_c_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_v_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_tot() As Double
            Get
                Return Me.e_p_v_totField
            End Get
            Set
                Me.e_p_v_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_v_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_totSpecified() As Boolean
            Get
                Return Me.e_p_v_totFieldSpecified
            End Get
            Set
                Me.e_p_v_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_t_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_tot() As Double
            Get
                Return Me.e_p_t_totField
            End Get
            Set
                Me.e_p_t_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_t_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_totSpecified() As Boolean
            Get
                Return Me.e_p_t_totFieldSpecified
            End Get
            Set
                Me.e_p_t_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' mh_co2_y pair; per-letter like the ones that follow.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mh_co2_y() As Double
            Get
                Return Me.mh_co2_yField
            End Get
            Set
                Me.mh_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for mh_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mh_co2_ySpecified() As Boolean
            Get
                Return Me.mh_co2_yFieldSpecified
            End Get
            Set
                Me.mh_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' mw_co2_y pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mw_co2_y() As Double
            Get
                Return Me.mw_co2_yField
            End Get
            Set
                Me.mw_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for mw_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mw_co2_ySpecified() As Boolean
            Get
                Return Me.mw_co2_yFieldSpecified
            End Get
            Set
                Me.mw_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' mc_co2_y pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mc_co2_y() As Double
            Get
                Return Me.mc_co2_yField
            End Get
            Set
                Me.mc_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for mc_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mc_co2_ySpecified() As Boolean
            Get
                Return Me.mc_co2_yFieldSpecified
            End Get
            Set
                Me.mc_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' mv_co2_y pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mv_co2_y() As Double
            Get
                Return Me.mv_co2_yField
            End Get
            Set
                Me.mv_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for mv_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mv_co2_ySpecified() As Boolean
            Get
                Return Me.mv_co2_yFieldSpecified
            End Get
            Set
                Me.mv_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ml_co2_y pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ml_co2_y() As Double
            Get
                Return Me.ml_co2_yField
            End Get
            Set
                Me.ml_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ml_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ml_co2_ySpecified() As Boolean
            Get
                Return Me.ml_co2_yFieldSpecified
            End Get
            Set
                Me.ml_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' mt_co2_y pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mt_co2_y() As Double
            Get
                Return Me.mt_co2_yField
            End Get
            Set
                Me.mt_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for mt_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property mt_co2_ySpecified() As Boolean
            Get
                Return Me.mt_co2_yFieldSpecified
            End Get
            Set
                Me.mt_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' m_co2_y is stored as assigned; per-letter values of 100, 20 and 5 leave it unchanged
        ''' unless the caller writes 125 here.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_co2_y() As Double
            Get
                Return Me.m_co2_yField
            End Get
            Set
                Me.m_co2_yField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for m_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_co2_ySpecified() As Boolean
            Get
                Return Me.m_co2_yFieldSpecified
            End Get
            Set
                Me.m_co2_yFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_h_co2 pair, a separate member from mh_co2_y.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_h_co2() As Double
            Get
                Return Me.em_h_co2Field
            End Get
            Set
                Me.em_h_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_h_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_h_co2Specified() As Boolean
            Get
                Return Me.em_h_co2FieldSpecified
            End Get
            Set
                Me.em_h_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_w_co2 pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_w_co2() As Double
            Get
                Return Me.em_w_co2Field
            End Get
            Set
                Me.em_w_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_w_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_w_co2Specified() As Boolean
            Get
                Return Me.em_w_co2FieldSpecified
            End Get
            Set
                Me.em_w_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_c_co2 pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_c_co2() As Double
            Get
                Return Me.em_c_co2Field
            End Get
            Set
                Me.em_c_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_c_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_c_co2Specified() As Boolean
            Get
                Return Me.em_c_co2FieldSpecified
            End Get
            Set
                Me.em_c_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_v_co2 pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_v_co2() As Double
            Get
                Return Me.em_v_co2Field
            End Get
            Set
                Me.em_v_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_v_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_v_co2Specified() As Boolean
            Get
                Return Me.em_v_co2FieldSpecified
            End Get
            Set
                Me.em_v_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_l_co2 pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_l_co2() As Double
            Get
                Return Me.em_l_co2Field
            End Get
            Set
                Me.em_l_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_l_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_l_co2Specified() As Boolean
            Get
                Return Me.em_l_co2FieldSpecified
            End Get
            Set
                Me.em_l_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' em_t_co2 pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property em_t_co2() As Double
            Get
                Return Me.em_t_co2Field
            End Get
            Set
                Me.em_t_co2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for em_t_co2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property em_t_co2Specified() As Boolean
            Get
                Return Me.em_t_co2FieldSpecified
            End Get
            Set
                Me.em_t_co2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qb_h_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qb_h_yr() As Double
            Get
                Return Me.qb_h_yrField
            End Get
            Set
                Me.qb_h_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qb_h_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qb_h_yrSpecified() As Boolean
            Get
                Return Me.qb_h_yrFieldSpecified
            End Get
            Set
                Me.qb_h_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qb_c_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qb_c_yr() As Double
            Get
                Return Me.qb_c_yrField
            End Get
            Set
                Me.qb_c_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qb_c_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qb_c_yrSpecified() As Boolean
            Get
                Return Me.qb_c_yrFieldSpecified
            End Get
            Set
                Me.qb_c_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qd_hw_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qd_hw_yr() As Double
            Get
                Return Me.qd_hw_yrField
            End Get
            Set
                Me.qd_hw_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qd_hw_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qd_hw_yrSpecified() As Boolean
            Get
                Return Me.qd_hw_yrFieldSpecified
            End Get
            Set
                Me.qd_hw_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' el_el_in pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property el_el_in() As Double
            Get
                Return Me.el_el_inField
            End Get
            Set
                Me.el_el_inField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for el_el_in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property el_el_inSpecified() As Boolean
            Get
                Return Me.el_el_inFieldSpecified
            End Get
            Set
                Me.el_el_inFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ev_el_in pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ev_el_in() As Double
            Get
                Return Me.ev_el_inField
            End Get
            Set
                Me.ev_el_inField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ev_el_in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ev_el_inSpecified() As Boolean
            Get
                Return Me.ev_el_inFieldSpecified
            End Get
            Set
                Me.ev_el_inFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' et_el_in pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property et_el_in() As Double
            Get
                Return Me.et_el_inField
            End Get
            Set
                Me.et_el_inField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for et_el_in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property et_el_inSpecified() As Boolean
            Get
                Return Me.et_el_inFieldSpecified
            End Get
            Set
                Me.et_el_inFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_in pair; not recomputed from el_el_in, ev_el_in and et_el_in.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_in() As Double
            Get
                Return Me.e_inField
            End Get
            Set
                Me.e_inField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_inSpecified() As Boolean
            Get
                Return Me.e_inFieldSpecified
            End Get
            Set
                Me.e_inFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qh_g_out pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_g_out() As Double
            Get
                Return Me.qh_g_outField
            End Get
            Set
                Me.qh_g_outField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qh_g_out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_g_outSpecified() As Boolean
            Get
                Return Me.qh_g_outFieldSpecified
            End Get
            Set
                Me.qh_g_outFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qc_g_out pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qc_g_out() As Double
            Get
                Return Me.qc_g_outField
            End Get
            Set
                Me.qc_g_outField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qc_g_out.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qc_g_outSpecified() As Boolean
            Get
                Return Me.qc_g_outFieldSpecified
            End Get
            Set
                Me.qc_g_outFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' qw_s_in pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qw_s_in() As Double
            Get
                Return Me.qw_s_inField
            End Get
            Set
                Me.qw_s_inField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for qw_s_in.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qw_s_inSpecified() As Boolean
            Get
                Return Me.qw_s_inFieldSpecified
            End Get
            Set
                Me.qw_s_inFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_h_yr pair; any Double is accepted, including values above 1 or below 0.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_h_yr() As Double
            Get
                Return Me.epsilon_g_h_yrField
            End Get
            Set
                Me.epsilon_g_h_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_h_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_h_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_h_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_h_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_w_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_w_yr() As Double
            Get
                Return Me.epsilon_g_w_yrField
            End Get
            Set
                Me.epsilon_g_w_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_w_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_w_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_w_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_w_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_l_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_l_yr() As Double
            Get
                Return Me.epsilon_g_l_yrField
            End Get
            Set
                Me.epsilon_g_l_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_l_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_l_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_l_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_l_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_c_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_c_yr() As Double
            Get
                Return Me.epsilon_g_c_yrField
            End Get
            Set
                Me.epsilon_g_c_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_c_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_c_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_c_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_c_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_v_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_v_yr() As Double
            Get
                Return Me.epsilon_g_v_yrField
            End Get
            Set
                Me.epsilon_g_v_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_v_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_v_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_v_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_v_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_t_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_t_yr() As Double
            Get
                Return Me.epsilon_g_t_yrField
            End Get
            Set
                Me.epsilon_g_t_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_t_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_t_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_t_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_t_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_yr pair; stored, not combined from the per-letter values.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_yr() As Double
            Get
                Return Me.epsilon_g_yrField
            End Get
            Set
                Me.epsilon_g_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_yrSpecified() As Boolean
            Get
                Return Me.epsilon_g_yrFieldSpecified
            End Get
            Set
                Me.epsilon_g_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gh_yr_tot is separate from epsilon_g_h_yr; both exist and are flagged
        ''' independently.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gh_yr_tot() As Double
            Get
                Return Me.epsilon_gh_yr_totField
            End Get
            Set
                Me.epsilon_gh_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gh_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gh_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gh_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gh_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gw_yr_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gw_yr_tot() As Double
            Get
                Return Me.epsilon_gw_yr_totField
            End Get
            Set
                Me.epsilon_gw_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gw_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gw_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gw_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gw_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gc_yr_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gc_yr_tot() As Double
            Get
                Return Me.epsilon_gc_yr_totField
            End Get
            Set
                Me.epsilon_gc_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gc_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gc_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gc_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gc_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gv_yr_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gv_yr_tot() As Double
            Get
                Return Me.epsilon_gv_yr_totField
            End Get
            Set
                Me.epsilon_gv_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gv_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gv_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gv_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gv_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gl_yr_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gl_yr_tot() As Double
            Get
                Return Me.epsilon_gl_yr_totField
            End Get
            Set
                Me.epsilon_gl_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gl_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gl_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gl_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gl_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gt_yr_tot pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gt_yr_tot() As Double
            Get
                Return Me.epsilon_gt_yr_totField
            End Get
            Set
                Me.epsilon_gt_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gt_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gt_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_gt_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_gt_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_g_yr_tot pair, distinct from epsilon_g_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_g_yr_tot() As Double
            Get
                Return Me.epsilon_g_yr_totField
            End Get
            Set
                Me.epsilon_g_yr_totField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_g_yr_tot.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_g_yr_totSpecified() As Boolean
            Get
                Return Me.epsilon_g_yr_totFieldSpecified
            End Get
            Set
                Me.epsilon_g_yr_totFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_p_h_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_p_h_yr() As Double
            Get
                Return Me.epsilon_p_h_yrField
            End Get
            Set
                Me.epsilon_p_h_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_p_h_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_p_h_yrSpecified() As Boolean
            Get
                Return Me.epsilon_p_h_yrFieldSpecified
            End Get
            Set
                Me.epsilon_p_h_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_p_w_yr pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_p_w_yr() As Double
            Get
                Return Me.epsilon_p_w_yrField
            End Get
            Set
                Me.epsilon_p_w_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_p_w_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_p_w_yrSpecified() As Boolean
            Get
                Return Me.epsilon_p_w_yrFieldSpecified
            End Get
            Set
                Me.epsilon_p_w_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_p_c_yr pair, last of the three epsilon_p_ members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_p_c_yr() As Double
            Get
                Return Me.epsilon_p_c_yrField
            End Get
            Set
                Me.epsilon_p_c_yrField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_p_c_yr.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_p_c_yrSpecified() As Boolean
            Get
                Return Me.epsilon_p_c_yrFieldSpecified
            End Get
            Set
                Me.epsilon_p_c_yrFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' superficieUtile is only stored; a value of 0 is accepted, and nothing in this class
        ''' divides by it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property superficieUtile() As Double
            Get
                Return Me.superficieUtileField
            End Get
            Set
                Me.superficieUtileField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for superficieUtile.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property superficieUtileSpecified() As Boolean
            Get
                Return Me.superficieUtileFieldSpecified
            End Get
            Set
                Me.superficieUtileFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_tot_rif_prog pair; its _ape counterpart below is a separate attribute with its own
        ''' flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_tot_rif_prog() As Double
            Get
                Return Me.ep_gl_tot_rif_progField
            End Get
            Set
                Me.ep_gl_tot_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_tot_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_gl_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_gl_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_tot_rif_ape() As Double
            Get
                Return Me.ep_gl_tot_rif_apeField
            End Get
            Set
                Me.ep_gl_tot_rif_apeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_tot_rif_ape.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_gl_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_gl_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_nren_rif_prog() As Double
            Get
                Return Me.ep_gl_nren_rif_progField
            End Get
            Set
                Me.ep_gl_nren_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_nren_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_gl_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_gl_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_ren_rif_prog() As Double
            Get
                Return Me.ep_gl_ren_rif_progField
            End Get
            Set
                Me.ep_gl_ren_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_ren_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_gl_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_gl_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_gl_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_gl_ren_rif_ape() As Double
            Get
                Return Me.ep_gl_ren_rif_apeField
            End Get
            Set
                Me.ep_gl_ren_rif_apeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_gl_ren_rif_ape.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_gl_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_gl_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_gl_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gh_yr_rif pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gh_yr_rif() As Double
            Get
                Return Me.epsilon_gh_yr_rifField
            End Get
            Set
                Me.epsilon_gh_yr_rifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gh_yr_rif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gh_yr_rifSpecified() As Boolean
            Get
                Return Me.epsilon_gh_yr_rifFieldSpecified
            End Get
            Set
                Me.epsilon_gh_yr_rifFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gw_yr_rif pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gw_yr_rif() As Double
            Get
                Return Me.epsilon_gw_yr_rifField
            End Get
            Set
                Me.epsilon_gw_yr_rifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gw_yr_rif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gw_yr_rifSpecified() As Boolean
            Get
                Return Me.epsilon_gw_yr_rifFieldSpecified
            End Get
            Set
                Me.epsilon_gw_yr_rifFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' epsilon_gc_yr_rif pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property epsilon_gc_yr_rif() As Double
            Get
                Return Me.epsilon_gc_yr_rifField
            End Get
            Set
                Me.epsilon_gc_yr_rifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for epsilon_gc_yr_rif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property epsilon_gc_yr_rifSpecified() As Boolean
            Get
                Return Me.epsilon_gc_yr_rifFieldSpecified
            End Get
            Set
                Me.epsilon_gc_yr_rifFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as a plain integer, for example codificaClassificazione="4". Any Int32 is
        ''' accepted on set, negatives included.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codificaClassificazione() As Integer
            Get
                Return Me.codificaClassificazioneField
            End Get
            Set
                Me.codificaClassificazioneField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for codificaClassificazione; with it False, a stored 4 is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property codificaClassificazioneSpecified() As Boolean
            Get
                Return Me.codificaClassificazioneFieldSpecified
            End Get
            Set
                Me.codificaClassificazioneFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' classeRif string attribute; free text, never checked against codificaClassificazione or
        ''' anything else.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property classeRif() As String
            Get
                Return Me.classeRifField
            End Get
            Set
                Me.classeRifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer writes the enum member's XML name. An integer cast into the enum that
        ''' matches no member makes serialization throw an InvalidOperationException, and
        ''' unrecognised text on read makes Deserialize throw.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property indicatorePrestazioneInvernale() As emoticonIndicatorePrestazione
            Get
                Return Me.indicatorePrestazioneInvernaleField
            End Get
            Set
                Me.indicatorePrestazioneInvernaleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for indicatorePrestazioneInvernale; needed because the enum's zero value cannot
        ''' otherwise be told apart from absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indicatorePrestazioneInvernaleSpecified() As Boolean
            Get
                Return Me.indicatorePrestazioneInvernaleFieldSpecified
            End Get
            Set
                Me.indicatorePrestazioneInvernaleFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' trasmittanzaTermicaPeriodicaMedia pair, stored without checks.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property trasmittanzaTermicaPeriodicaMedia() As Double
            Get
                Return Me.trasmittanzaTermicaPeriodicaMediaField
            End Get
            Set
                Me.trasmittanzaTermicaPeriodicaMediaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for trasmittanzaTermicaPeriodicaMedia.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property trasmittanzaTermicaPeriodicaMediaSpecified() As Boolean
            Get
                Return Me.trasmittanzaTermicaPeriodicaMediaFieldSpecified
            End Get
            Set
                Me.trasmittanzaTermicaPeriodicaMediaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' areaSolareEquivalente pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property areaSolareEquivalente() As Double
            Get
                Return Me.areaSolareEquivalenteField
            End Get
            Set
                Me.areaSolareEquivalenteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for areaSolareEquivalente.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property areaSolareEquivalenteSpecified() As Boolean
            Get
                Return Me.areaSolareEquivalenteFieldSpecified
            End Get
            Set
                Me.areaSolareEquivalenteFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same enum and rules as indicatorePrestazioneInvernale, with its own field and flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property indicatorePrestazioneEstiva() As emoticonIndicatorePrestazione
            Get
                Return Me.indicatorePrestazioneEstivaField
            End Get
            Set
                Me.indicatorePrestazioneEstivaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for indicatorePrestazioneEstiva.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property indicatorePrestazioneEstivaSpecified() As Boolean
            Get
                Return Me.indicatorePrestazioneEstivaFieldSpecified
            End Get
            Set
                Me.indicatorePrestazioneEstivaFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_nd pair, separate from ep_h_nd_rif below.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_nd() As Double
            Get
                Return Me.ep_h_ndField
            End Get
            Set
                Me.ep_h_ndField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_h_nd.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_ndSpecified() As Boolean
            Get
                Return Me.ep_h_ndFieldSpecified
            End Get
            Set
                Me.ep_h_ndFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_nd pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_nd() As Double
            Get
                Return Me.ep_c_ndField
            End Get
            Set
                Me.ep_c_ndField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_c_nd.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_ndSpecified() As Boolean
            Get
                Return Me.ep_c_ndFieldSpecified
            End Get
            Set
                Me.ep_c_ndFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_nd_rif pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_nd_rif() As Double
            Get
                Return Me.ep_h_nd_rifField
            End Get
            Set
                Me.ep_h_nd_rifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_h_nd_rif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_nd_rifSpecified() As Boolean
            Get
                Return Me.ep_h_nd_rifFieldSpecified
            End Get
            Set
                Me.ep_h_nd_rifFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_nd_rif pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_nd_rif() As Double
            Get
                Return Me.ep_c_nd_rifField
            End Get
            Set
                Me.ep_c_nd_rifField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_c_nd_rif.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_nd_rifSpecified() As Boolean
            Get
                Return Me.ep_c_nd_rifFieldSpecified
            End Get
            Set
                Me.ep_c_nd_rifFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' h_primo_t pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property h_primo_t() As Double
            Get
                Return Me.h_primo_tField
            End Get
            Set
                Me.h_primo_tField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for h_primo_t.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property h_primo_tSpecified() As Boolean
            Get
                Return Me.h_primo_tFieldSpecified
            End Get
            Set
                Me.h_primo_tFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer attribute with its own flag; kept apart from the String destinazionePrevalente,
        ''' so writing 2 here leaves that string as it was.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property destinazioneUsoPrevalente() As Integer
            Get
                Return Me.destinazioneUsoPrevalenteField
            End Get
            Set
                Me.destinazioneUsoPrevalenteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for destinazioneUsoPrevalente.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property destinazioneUsoPrevalenteSpecified() As Boolean
            Get
                Return Me.destinazioneUsoPrevalenteFieldSpecified
            End Get
            Set
                Me.destinazioneUsoPrevalenteFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_tot_rif_prog pair; the six e_p_h_ reference members that start here are each
        ''' written only under their own flag.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_tot_rif_prog() As Double
            Get
                Return Me.e_p_h_tot_rif_progField
            End Get
            Set
                Me.e_p_h_tot_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_tot_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_h_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_h_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_tot_rif_ape() As Double
            Get
                Return Me.e_p_h_tot_rif_apeField
            End Get
            Set
                Me.e_p_h_tot_rif_apeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_tot_rif_ape.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_h_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_h_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_nren_rif_prog() As Double
            Get
                Return Me.e_p_h_nren_rif_progField
            End Get
            Set
                Me.e_p_h_nren_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_nren_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_h_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_h_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_nren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_nren_rif_ape() As Double
            Get
                Return Me.e_p_h_nren_rif_apeField
            End Get
            Set
                Me.e_p_h_nren_rif_apeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_nren_rif_ape.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_h_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_h_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_ren_rif_prog() As Double
            Get
                Return Me.e_p_h_ren_rif_progField
            End Get
            Set
                Me.e_p_h_ren_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_ren_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_h_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_h_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_h_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_h_ren_rif_ape() As Double
            Get
                Return Me.e_p_h_ren_rif_apeField
            End Get
            Set
                Me.e_p_h_ren_rif_apeField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_h_ren_rif_ape.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_h_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_h_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_h_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_tot_rif_prog pair, first of the six w reference members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_tot_rif_prog() As Double
            Get
                Return Me.e_p_w_tot_rif_progField
            End Get
            Set
                Me.e_p_w_tot_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for e_p_w_tot_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_w_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_w_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_tot_rif_ape() As Double
            Get
                Return Me.e_p_w_tot_rif_apeField
            End Get
            Set
                Me.e_p_w_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_w_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_w_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_nren_rif_prog() As Double
            Get
                Return Me.e_p_w_nren_rif_progField
            End Get
            Set
                Me.e_p_w_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_w_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_w_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_nren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_nren_rif_ape() As Double
            Get
                Return Me.e_p_w_nren_rif_apeField
            End Get
            Set
                Me.e_p_w_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_w_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_w_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_ren_rif_prog() As Double
            Get
                Return Me.e_p_w_ren_rif_progField
            End Get
            Set
                Me.e_p_w_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_w_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_w_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_w_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_w_ren_rif_ape() As Double
            Get
                Return Me.e_p_w_ren_rif_apeField
            End Get
            Set
                Me.e_p_w_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_w_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_w_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_w_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_tot_rif_prog pair, first of the c reference members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_tot_rif_prog() As Double
            Get
                Return Me.e_p_c_tot_rif_progField
            End Get
            Set
                Me.e_p_c_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_c_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_c_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_tot_rif_ape() As Double
            Get
                Return Me.e_p_c_tot_rif_apeField
            End Get
            Set
                Me.e_p_c_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_c_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_c_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_nren_rif_prog() As Double
            Get
                Return Me.e_p_c_nren_rif_progField
            End Get
            Set
                Me.e_p_c_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_c_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_c_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_nren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_nren_rif_ape() As Double
            Get
                Return Me.e_p_c_nren_rif_apeField
            End Get
            Set
                Me.e_p_c_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_c_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_c_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_ren_rif_prog() As Double
            Get
                Return Me.e_p_c_ren_rif_progField
            End Get
            Set
                Me.e_p_c_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_c_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_c_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_c_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_c_ren_rif_ape() As Double
            Get
                Return Me.e_p_c_ren_rif_apeField
            End Get
            Set
                Me.e_p_c_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_c_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_c_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_c_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_l_tot_rif_prog pair, first of the l reference members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_tot_rif_prog() As Double
            Get
                Return Me.e_p_l_tot_rif_progField
            End Get
            Set
                Me.e_p_l_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_l_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_l_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_tot_rif_ape() As Double
            Get
                Return Me.e_p_l_tot_rif_apeField
            End Get
            Set
                Me.e_p_l_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_l_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_l_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_l_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_nren_rif_prog() As Double
            Get
                Return Me.e_p_l_nren_rif_progField
            End Get
            Set
                Me.e_p_l_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_l_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_l_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_nren_rif_ape() As Double
            Get
                Return Me.e_p_l_nren_rif_apeField
            End Get
            Set
                Me.e_p_l_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_l_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_l_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_l_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_ren_rif_prog() As Double
            Get
                Return Me.e_p_l_ren_rif_progField
            End Get
            Set
                Me.e_p_l_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_l_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_l_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_l_ren_rif_ape() As Double
            Get
                Return Me.e_p_l_ren_rif_apeField
            End Get
            Set
                Me.e_p_l_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_l_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_l_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_l_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_v_tot_rif_prog pair, first of the v reference members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_tot_rif_prog() As Double
            Get
                Return Me.e_p_v_tot_rif_progField
            End Get
            Set
                Me.e_p_v_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_v_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_v_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_tot_rif_ape() As Double
            Get
                Return Me.e_p_v_tot_rif_apeField
            End Get
            Set
                Me.e_p_v_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_v_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_v_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_v_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_nren_rif_prog() As Double
            Get
                Return Me.e_p_v_nren_rif_progField
            End Get
            Set
                Me.e_p_v_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_v_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_v_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_nren_rif_ape() As Double
            Get
                Return Me.e_p_v_nren_rif_apeField
            End Get
            Set
                Me.e_p_v_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_v_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_v_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_v_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_ren_rif_prog() As Double
            Get
                Return Me.e_p_v_ren_rif_progField
            End Get
            Set
                Me.e_p_v_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_v_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_v_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_v_ren_rif_ape() As Double
            Get
                Return Me.e_p_v_ren_rif_apeField
            End Get
            Set
                Me.e_p_v_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_v_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_v_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_v_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_t_tot_rif_prog pair, first of the t reference members.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_tot_rif_prog() As Double
            Get
                Return Me.e_p_t_tot_rif_progField
            End Get
            Set
                Me.e_p_t_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_tot_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_t_tot_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_t_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_tot_rif_ape() As Double
            Get
                Return Me.e_p_t_tot_rif_apeField
            End Get
            Set
                Me.e_p_t_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_t_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_t_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_t_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_nren_rif_prog() As Double
            Get
                Return Me.e_p_t_nren_rif_progField
            End Get
            Set
                Me.e_p_t_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_nren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_t_nren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_t_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_nren_rif_ape() As Double
            Get
                Return Me.e_p_t_nren_rif_apeField
            End Get
            Set
                Me.e_p_t_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_t_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_t_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' e_p_t_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_ren_rif_prog() As Double
            Get
                Return Me.e_p_t_ren_rif_progField
            End Get
            Set
                Me.e_p_t_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_ren_rif_progSpecified() As Boolean
            Get
                Return Me.e_p_t_ren_rif_progFieldSpecified
            End Get
            Set
                Me.e_p_t_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property e_p_t_ren_rif_ape() As Double
            Get
                Return Me.e_p_t_ren_rif_apeField
            End Get
            Set
                Me.e_p_t_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property e_p_t_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.e_p_t_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.e_p_t_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_tot_rif_prog pair; a separate attribute from ep_tot and from ep_gl_tot_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_tot_rif_prog() As Double
            Get
                Return Me.ep_tot_rif_progField
            End Get
            Set
                Me.ep_tot_rif_progField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for ep_tot_rif_prog.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_tot_rif_ape() As Double
            Get
                Return Me.ep_tot_rif_apeField
            End Get
            Set
                Me.ep_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_nren_rif_prog() As Double
            Get
                Return Me.ep_nren_rif_progField
            End Get
            Set
                Me.ep_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_nren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_nren_rif_ape() As Double
            Get
                Return Me.ep_nren_rif_apeField
            End Get
            Set
                Me.ep_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_ren_rif_prog() As Double
            Get
                Return Me.ep_ren_rif_progField
            End Get
            Set
                Me.ep_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_ren_rif_ape() As Double
            Get
                Return Me.ep_ren_rif_apeField
            End Get
            Set
                Me.ep_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_tot_rif_prog pair; distinct from e_p_h_tot_rif_prog, so the ep_ and e_p_ spellings
        ''' name different attributes.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_tot_rif_prog() As Double
            Get
                Return Me.ep_h_tot_rif_progField
            End Get
            Set
                Me.ep_h_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_h_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_h_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_tot_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_tot_rif_ape() As Double
            Get
                Return Me.ep_h_tot_rif_apeField
            End Get
            Set
                Me.ep_h_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_h_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_h_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_nren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_nren_rif_prog() As Double
            Get
                Return Me.ep_h_nren_rif_progField
            End Get
            Set
                Me.ep_h_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_h_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_h_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_nren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_nren_rif_ape() As Double
            Get
                Return Me.ep_h_nren_rif_apeField
            End Get
            Set
                Me.ep_h_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_h_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_h_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_ren_rif_prog pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_ren_rif_prog() As Double
            Get
                Return Me.ep_h_ren_rif_progField
            End Get
            Set
                Me.ep_h_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_h_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_h_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_h_ren_rif_ape pair.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_h_ren_rif_ape() As Double
            Get
                Return Me.ep_h_ren_rif_apeField
            End Get
            Set
                Me.ep_h_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_h_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_h_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_h_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_w_tot_rif_prog pair, first of the w members in this block.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_tot_rif_prog() As Double
            Get
                Return Me.ep_w_tot_rif_progField
            End Get
            Set
                Me.ep_w_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_w_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_w_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_tot_rif_ape() As Double
            Get
                Return Me.ep_w_tot_rif_apeField
            End Get
            Set
                Me.ep_w_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_w_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_w_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_nren_rif_prog() As Double
            Get
                Return Me.ep_w_nren_rif_progField
            End Get
            Set
                Me.ep_w_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_w_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_w_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_nren_rif_ape() As Double
            Get
                Return Me.ep_w_nren_rif_apeField
            End Get
            Set
                Me.ep_w_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_w_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_w_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_ren_rif_prog() As Double
            Get
                Return Me.ep_w_ren_rif_progField
            End Get
            Set
                Me.ep_w_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_w_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_w_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_w_ren_rif_ape() As Double
            Get
                Return Me.ep_w_ren_rif_apeField
            End Get
            Set
                Me.ep_w_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_w_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_w_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_w_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_c_tot_rif_prog pair, first of the c members in this block.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_tot_rif_prog() As Double
            Get
                Return Me.ep_c_tot_rif_progField
            End Get
            Set
                Me.ep_c_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_c_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_c_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_tot_rif_ape() As Double
            Get
                Return Me.ep_c_tot_rif_apeField
            End Get
            Set
                Me.ep_c_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_c_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_c_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_nren_rif_prog() As Double
            Get
                Return Me.ep_c_nren_rif_progField
            End Get
            Set
                Me.ep_c_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_c_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_c_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_nren_rif_ape() As Double
            Get
                Return Me.ep_c_nren_rif_apeField
            End Get
            Set
                Me.ep_c_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_c_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_c_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_ren_rif_prog() As Double
            Get
                Return Me.ep_c_ren_rif_progField
            End Get
            Set
                Me.ep_c_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_c_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_c_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_c_ren_rif_ape() As Double
            Get
                Return Me.ep_c_ren_rif_apeField
            End Get
            Set
                Me.ep_c_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_c_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_c_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_c_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_l_tot_rif_prog pair, first of the l members in this block.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_tot_rif_prog() As Double
            Get
                Return Me.ep_l_tot_rif_progField
            End Get
            Set
                Me.ep_l_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_l_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_l_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_tot_rif_ape() As Double
            Get
                Return Me.ep_l_tot_rif_apeField
            End Get
            Set
                Me.ep_l_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_l_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_l_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_nren_rif_prog() As Double
            Get
                Return Me.ep_l_nren_rif_progField
            End Get
            Set
                Me.ep_l_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_l_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_l_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_nren_rif_ape() As Double
            Get
                Return Me.ep_l_nren_rif_apeField
            End Get
            Set
                Me.ep_l_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_l_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_l_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_ren_rif_prog() As Double
            Get
                Return Me.ep_l_ren_rif_progField
            End Get
            Set
                Me.ep_l_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_l_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_l_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_l_ren_rif_ape() As Double
            Get
                Return Me.ep_l_ren_rif_apeField
            End Get
            Set
                Me.ep_l_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_l_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_l_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_l_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_v_tot_rif_prog pair, first of the v members in this block.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_tot_rif_prog() As Double
            Get
                Return Me.ep_v_tot_rif_progField
            End Get
            Set
                Me.ep_v_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_v_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_v_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_tot_rif_ape() As Double
            Get
                Return Me.ep_v_tot_rif_apeField
            End Get
            Set
                Me.ep_v_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_v_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_v_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_nren_rif_prog() As Double
            Get
                Return Me.ep_v_nren_rif_progField
            End Get
            Set
                Me.ep_v_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_v_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_v_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_nren_rif_ape() As Double
            Get
                Return Me.ep_v_nren_rif_apeField
            End Get
            Set
                Me.ep_v_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_v_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_v_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_ren_rif_prog() As Double
            Get
                Return Me.ep_v_ren_rif_progField
            End Get
            Set
                Me.ep_v_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_v_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_v_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_v_ren_rif_ape() As Double
            Get
                Return Me.ep_v_ren_rif_apeField
            End Get
            Set
                Me.ep_v_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_v_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_v_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_v_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_t_tot_rif_prog pair, first of the t members in this block.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_tot_rif_prog() As Double
            Get
                Return Me.ep_t_tot_rif_progField
            End Get
            Set
                Me.ep_t_tot_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_tot_rif_progSpecified() As Boolean
            Get
                Return Me.ep_t_tot_rif_progFieldSpecified
            End Get
            Set
                Me.ep_t_tot_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_tot_rif_ape() As Double
            Get
                Return Me.ep_t_tot_rif_apeField
            End Get
            Set
                Me.ep_t_tot_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_tot_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_t_tot_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_t_tot_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_nren_rif_prog() As Double
            Get
                Return Me.ep_t_nren_rif_progField
            End Get
            Set
                Me.ep_t_nren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_nren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_t_nren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_t_nren_rif_progFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_nren_rif_ape() As Double
            Get
                Return Me.ep_t_nren_rif_apeField
            End Get
            Set
                Me.ep_t_nren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_nren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_t_nren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_t_nren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_ren_rif_prog() As Double
            Get
                Return Me.ep_t_ren_rif_progField
            End Get
            Set
                Me.ep_t_ren_rif_progField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_ren_rif_progSpecified() As Boolean
            Get
                Return Me.ep_t_ren_rif_progFieldSpecified
            End Get
            Set
                Me.ep_t_ren_rif_progFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' ep_t_ren_rif_ape is the last Double pair in the class; the members after it are Booleans
        ''' and one String.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ep_t_ren_rif_ape() As Double
            Get
                Return Me.ep_t_ren_rif_apeField
            End Get
            Set
                Me.ep_t_ren_rif_apeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ep_t_ren_rif_apeSpecified() As Boolean
            Get
                Return Me.ep_t_ren_rif_apeFieldSpecified
            End Get
            Set
                Me.ep_t_ren_rif_apeFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' Written as simulatoH="true" or "false". On read, "1" and "0" are also accepted, while
        ''' text such as "yes" makes Deserialize throw.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property simulatoH() As Boolean
            Get
                Return Me.simulatoHField
            End Get
            Set
                Me.simulatoHField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for simulatoH; an absent attribute and an explicit false both leave simulatoH
        ''' False, and only this flag tells them apart.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property simulatoHSpecified() As Boolean
            Get
                Return Me.simulatoHFieldSpecified
            End Get
            Set
                Me.simulatoHFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' simulatoW Boolean; same write and read rules as simulatoH.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property simulatoW() As Boolean
            Get
                Return Me.simulatoWField
            End Get
            Set
                Me.simulatoWField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for simulatoW.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property simulatoWSpecified() As Boolean
            Get
                Return Me.simulatoWFieldSpecified
            End Get
            Set
                Me.simulatoWFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' simulatoC Boolean.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property simulatoC() As Boolean
            Get
                Return Me.simulatoCField
            End Get
            Set
                Me.simulatoCField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for simulatoC.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property simulatoCSpecified() As Boolean
            Get
                Return Me.simulatoCFieldSpecified
            End Get
            Set
                Me.simulatoCFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' zona_c2 Boolean; stored without affecting any other member.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zona_c2() As Boolean
            Get
                Return Me.zona_c2Field
            End Get
            Set
                Me.zona_c2Field = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for zona_c2.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zona_c2Specified() As Boolean
            Get
                Return Me.zona_c2FieldSpecified
            End Get
            Set
                Me.zona_c2FieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' String attribute with no flag, written whenever it is not Nothing; independent of the
        ''' Integer destinazioneUsoPrevalente.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property destinazionePrevalente() As String
            Get
                Return Me.destinazionePrevalenteField
            End Get
            Set
                Me.destinazionePrevalenteField = value
            End Set
        End Property
        
        ''' <summary>
        ''' climaCustom Boolean; setting it changes no other value in this class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property climaCustom() As Boolean
            Get
                Return Me.climaCustomField
            End Get
            Set
                Me.climaCustomField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for climaCustom.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property climaCustomSpecified() As Boolean
            Get
                Return Me.climaCustomFieldSpecified
            End Get
            Set
                Me.climaCustomFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' edificioSenzaImpiantoRisc Boolean; setting True leaves every ep_ and e_p_ value and flag
        ''' as it was.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property edificioSenzaImpiantoRisc() As Boolean
            Get
                Return Me.edificioSenzaImpiantoRiscField
            End Get
            Set
                Me.edificioSenzaImpiantoRiscField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for edificioSenzaImpiantoRisc.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property edificioSenzaImpiantoRiscSpecified() As Boolean
            Get
                Return Me.edificioSenzaImpiantoRiscFieldSpecified
            End Get
            Set
                Me.edificioSenzaImpiantoRiscFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' edificioSenzaImpiantoAcs Boolean, independent of edificioSenzaImpiantoRisc.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property edificioSenzaImpiantoAcs() As Boolean
            Get
                Return Me.edificioSenzaImpiantoAcsField
            End Get
            Set
                Me.edificioSenzaImpiantoAcsField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for edificioSenzaImpiantoAcs.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property edificioSenzaImpiantoAcsSpecified() As Boolean
            Get
                Return Me.edificioSenzaImpiantoAcsFieldSpecified
            End Get
            Set
                Me.edificioSenzaImpiantoAcsFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' zone_senzaImpiantoH Boolean.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zone_senzaImpiantoH() As Boolean
            Get
                Return Me.zone_senzaImpiantoHField
            End Get
            Set
                Me.zone_senzaImpiantoHField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for zone_senzaImpiantoH.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zone_senzaImpiantoHSpecified() As Boolean
            Get
                Return Me.zone_senzaImpiantoHFieldSpecified
            End Get
            Set
                Me.zone_senzaImpiantoHFieldSpecified = value
            End Set
        End Property
        
        ''' <summary>
        ''' zone_senzaImpiantoW Boolean, the last attribute declared in the class.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zone_senzaImpiantoW() As Boolean
            Get
                Return Me.zone_senzaImpiantoWField
            End Get
            Set
                Me.zone_senzaImpiantoWField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Flag for zone_senzaImpiantoW; as with every flag here, False keeps the attribute out of
        ''' the output whatever the Boolean holds.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zone_senzaImpiantoWSpecified() As Boolean
            Get
                Return Me.zone_senzaImpiantoWFieldSpecified
            End Get
            Set
                Me.zone_senzaImpiantoWFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
