' Holds one flat record of calculation results in plain fields behind public properties.
' XmlSerializer maps these properties to the attributes of a single element, and binary
' serialization copies the fields. Each number or yes/no value travels with a Boolean flag, while
' the one text value, classe, uses Nothing to mean absent. The class computes nothing and checks
' no value. A writer must set each value and its flag before calling Serialize, and a reader must
' test the flag before using a value, because an absent attribute leaves the number at 0 or the
' Boolean at False.
Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(apeConvenevlarixType))>  _
Partial Public Class datiOutputBaseType
	
	''' <summary>
	''' Every value here is an XML attribute of one element, named exactly as its property, so
	''' renaming a property changes the file format. Doubles and Booleans cannot be Nothing, so each
	''' is paired with a ...FieldSpecified flag. The serializer writes the attribute only when the
	''' flag is True, and on reading raises the flag only when the attribute is present. The
	''' XmlInclude lets an apeConvenevlarixType be written through a datiOutputBaseType reference,
	''' marked with xsi:type. Serializable makes binary serialization copy these private fields by
	''' name, flags included, so renaming a field stops older streams from reading back.
	''' </summary>
	Private ep_gl_renField As Double
	
	''' <summary>
	''' Starts False on a new instance, so assigning ep_gl_ren alone writes nothing: ep_gl_ren =
	''' 12.5 gives no attribute, and adding ep_gl_renSpecified = True gives ep_gl_ren="12.5".
	''' </summary>
	Private ep_gl_renFieldSpecified As Boolean
	
	''' <summary>
	''' Defaults to 0.0 and stays 0.0 when the attribute is missing on read, with its flag False, so
	''' a zero here counts as data only when ep_gl_nrenSpecified is True.
	''' </summary>
	Private ep_gl_nrenField As Double
	
	Private ep_gl_nrenFieldSpecified As Boolean
	
	''' <summary>
	''' From here to e_p_l_nren the fields come in _ren and _nren pairs, but each member has its own
	''' flag, so one of a pair can be written while the other is left out.
	''' </summary>
	Private e_p_h_renField As Double
	
	Private e_p_h_renFieldSpecified As Boolean
	
	Private e_p_h_nrenField As Double
	
	''' <summary>
	''' A flag keeps its state while an instance is reused: once raised, e_p_h_nrenSpecified stays
	''' True until a caller clears it, so a later write repeats whatever value is still stored.
	''' </summary>
	Private e_p_h_nrenFieldSpecified As Boolean
	
	Private e_p_w_renField As Double
	
	Private e_p_w_renFieldSpecified As Boolean
	
	Private e_p_w_nrenField As Double
	
	Private e_p_w_nrenFieldSpecified As Boolean
	
	''' <summary>
	''' Nothing ties the _c_ pair to any other pair; each value is stored exactly as assigned, with
	''' no rounding or unit change.
	''' </summary>
	Private e_p_c_renField As Double
	
	Private e_p_c_renFieldSpecified As Boolean
	
	Private e_p_c_nrenField As Double
	
	Private e_p_c_nrenFieldSpecified As Boolean
	
	Private e_p_v_renField As Double
	
	Private e_p_v_renFieldSpecified As Boolean
	
	Private e_p_v_nrenField As Double
	
	Private e_p_v_nrenFieldSpecified As Boolean
	
	Private e_p_t_renField As Double
	
	Private e_p_t_renFieldSpecified As Boolean
	
	Private e_p_t_nrenField As Double
	
	Private e_p_t_nrenFieldSpecified As Boolean
	
	Private e_p_l_renField As Double
	
	Private e_p_l_renFieldSpecified As Boolean
	
	Private e_p_l_nrenField As Double
	
	Private e_p_l_nrenFieldSpecified As Boolean
	
	''' <summary>
	''' No range is enforced, so negative values and NaN are kept as given; on write NaN appears as
	''' NaN and infinities as INF and -INF, which the reader parses back to the same values.
	''' </summary>
	Private em_co2Field As Double
	
	Private em_co2FieldSpecified As Boolean
	
	''' <summary>
	''' The _yr values from cgas_yr through cwd_yr are independent pairs; the class keeps no sum or
	''' relation among them, so any total has to be built by the caller from the entries whose flags
	''' are True.
	''' </summary>
	Private cgas_yrField As Double
	
	Private cgas_yrFieldSpecified As Boolean
	
	Private cgpl_yrField As Double
	
	Private cgpl_yrFieldSpecified As Boolean
	
	Private cgaso_yrField As Double
	
	Private cgaso_yrFieldSpecified As Boolean
	
	Private colio_yrField As Double
	
	Private colio_yrFieldSpecified As Boolean
	
	Private ccarb_yrField As Double
	
	Private ccarb_yrFieldSpecified As Boolean
	
	Private cbio_s_yrField As Double
	
	Private cbio_s_yrFieldSpecified As Boolean
	
	Private cbio_l_yrField As Double
	
	Private cbio_l_yrFieldSpecified As Boolean
	
	''' <summary>
	''' Reading a file that holds cel_yr="0" sets the value to 0 and raises the flag, which is how
	''' an explicit zero is told apart from an absent attribute.
	''' </summary>
	Private cel_yrField As Double
	
	Private cel_yrFieldSpecified As Boolean
	
	Private cth_yrField As Double
	
	Private cth_yrFieldSpecified As Boolean
	
	Private ctc_yrField As Double
	
	Private ctc_yrFieldSpecified As Boolean
	
	Private crsu_yrField As Double
	
	Private crsu_yrFieldSpecified As Boolean
	
	Private csol_yrField As Double
	
	Private csol_yrFieldSpecified As Boolean
	
	Private cfv_yrField As Double
	
	Private cfv_yrFieldSpecified As Boolean
	
	Private cfreec_yrField As Double
	
	Private cfreec_yrFieldSpecified As Boolean
	
	Private cpdc_yrField As Double
	
	Private cpdc_yrFieldSpecified As Boolean
	
	Private cwd_yrField As Double
	
	Private cwd_yrFieldSpecified As Boolean
	
	''' <summary>
	''' Separate from ep_gl_nren: assigning either one never touches the other or its flag, and each
	''' is written under its own attribute name.
	''' </summary>
	Private ep_gl_nren_rif_apeField As Double
	
	Private ep_gl_nren_rif_apeFieldSpecified As Boolean
	
	''' <summary>
	''' The lim_ values from lim_a_4 down to lim_f are stored with no ordering check, so they are
	''' accepted in any relation to one another, and each is written only when its own flag is set.
	''' </summary>
	Private lim_a_4Field As Double
	
	Private lim_a_4FieldSpecified As Boolean
	
	Private lim_a_3Field As Double
	
	Private lim_a_3FieldSpecified As Boolean
	
	Private lim_a_2Field As Double
	
	Private lim_a_2FieldSpecified As Boolean
	
	Private lim_a_1Field As Double
	
	Private lim_a_1FieldSpecified As Boolean
	
	Private lim_bField As Double
	
	Private lim_bFieldSpecified As Boolean
	
	Private lim_cField As Double
	
	Private lim_cFieldSpecified As Boolean
	
	Private lim_dField As Double
	
	Private lim_dFieldSpecified As Boolean
	
	Private lim_eField As Double
	
	Private lim_eFieldSpecified As Boolean
	
	Private lim_fField As Double
	
	Private lim_fFieldSpecified As Boolean
	
	''' <summary>
	''' The only value without a flag: as a String it can hold Nothing, so the serializer omits
	''' classe when it is Nothing and leaves it Nothing when the attribute is missing on read.
	''' </summary>
	Private classeField As String
	
	Private s_u_hField As Double
	
	Private s_u_hFieldSpecified As Boolean
	
	Private s_u_cField As Double
	
	Private s_u_cFieldSpecified As Boolean
	
	''' <summary>
	''' Stored apart from s_u_h and s_u_c; the class does not derive s_u from them, so changing
	''' either of those leaves s_u as it was.
	''' </summary>
	Private s_uField As Double
	
	Private s_uFieldSpecified As Boolean
	
	Private v_l_hField As Double
	
	Private v_l_hFieldSpecified As Boolean
	
	Private v_l_cField As Double
	
	Private v_l_cFieldSpecified As Boolean
	
	''' <summary>
	''' A Boolean with a flag gives three states: with the flag False no attribute is written, and
	''' with the flag True "true" or "false" is written. On read "1" and "0" are also accepted, and
	''' any other text makes Deserialize throw.
	''' </summary>
	Private servizioClimatizzazioneInvernaleField As Boolean
	
	''' <summary>
	''' Tells an absent attribute apart from servizioClimatizzazioneInvernale="false": both leave
	''' the value False, but only the second raises this flag.
	''' </summary>
	Private servizioClimatizzazioneInvernaleFieldSpecified As Boolean
	
	Private servizioClimatizzazioneEstivaField As Boolean
	
	Private servizioClimatizzazioneEstivaFieldSpecified As Boolean
	
	Private servizioVentilazioneMeccanicaField As Boolean
	
	Private servizioVentilazioneMeccanicaFieldSpecified As Boolean
	
	Private servizioProduzioneACSField As Boolean
	
	Private servizioProduzioneACSFieldSpecified As Boolean
	
	Private servizioIlluminazioneField As Boolean
	
	Private servizioIlluminazioneFieldSpecified As Boolean
	
	Private servizioTrasportoField As Boolean
	
	Private servizioTrasportoFieldSpecified As Boolean
	
	''' <summary>
	''' Stored apart from fattoreDiForma and superficieDisperdenteTotaleC; setting any of the three
	''' changes none of the others and none of their flags.
	''' </summary>
	Private superficieDisperdenteTotaleField As Double
	
	Private superficieDisperdenteTotaleFieldSpecified As Boolean
	
	Private fattoreDiFormaField As Double
	
	Private fattoreDiFormaFieldSpecified As Boolean
	
	Private superficieDisperdenteTotaleCField As Double
	
	Private superficieDisperdenteTotaleCFieldSpecified As Boolean
	
	''' <summary>
	''' destinazioneResidenziale and destinazioneNonResidenziale are separate attributes, so the
	''' class accepts both true, both false or either absent; it does not make them exclusive.
	''' </summary>
	Private destinazioneResidenzialeField As Boolean
	
	Private destinazioneResidenzialeFieldSpecified As Boolean
	
	Private destinazioneNonResidenzialeField As Boolean
	
	Private destinazioneNonResidenzialeFieldSpecified As Boolean
	
	''' <summary>
	''' No name, namespace or form is given here, so the attribute takes this property's name and is
	''' written unqualified, without a prefix, even though the type itself sits in the calcolo
	''' namespace.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property ep_gl_ren() As Double
		Get
			Return Me.ep_gl_renField
		End Get
		Set
			Me.ep_gl_renField = value
		End Set
	End Property
	
	''' <summary>
	''' XmlIgnore keeps the flag from becoming an attribute of its own. The serializer still pairs
	''' it with ep_gl_ren by the name ep_gl_ren plus Specified, so both names must change together.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property ep_gl_renSpecified() As Boolean
		Get
			' Read by the serializer while writing: False skips the attribute even when the stored
			' value is non-zero.
			Return Me.ep_gl_renFieldSpecified
		End Get
		Set
			' Raised by the serializer on read when the attribute is present; a caller that raises
			' it without ever assigning ep_gl_ren writes ep_gl_ren="0".
			Me.ep_gl_renFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Numbers pass through XmlConvert in culture-invariant round-trip form, so 1.5 is written as
	''' "1.5" on any machine, and text such as "1,5" fails to parse and makes Deserialize throw.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property ep_gl_nren() As Double
		Get
			Return Me.ep_gl_nrenField
		End Get
		Set
			Me.ep_gl_nrenField = value
		End Set
	End Property
	
	''' <summary>
	''' Clearing this flag hides ep_gl_nren from the next write but keeps the stored number, so
	''' raising the flag again brings the old value back.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property ep_gl_nrenSpecified() As Boolean
		Get
			Return Me.ep_gl_nrenFieldSpecified
		End Get
		Set
			Me.ep_gl_nrenFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' The setter accepts any Double; once e_p_h_renSpecified is True the value reaches the file
	''' exactly as assigned.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_h_ren() As Double
		Get
			Return Me.e_p_h_renField
		End Get
		Set
			Me.e_p_h_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_h_renSpecified() As Boolean
		Get
			Return Me.e_p_h_renFieldSpecified
		End Get
		Set
			Me.e_p_h_renFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_h_nren() As Double
		Get
			Return Me.e_p_h_nrenField
		End Get
		Set
			Me.e_p_h_nrenField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_h_nrenSpecified() As Boolean
		Get
			Return Me.e_p_h_nrenFieldSpecified
		End Get
		Set
			Me.e_p_h_nrenFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_w_ren() As Double
		Get
			Return Me.e_p_w_renField
		End Get
		Set
			Me.e_p_w_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_w_renSpecified() As Boolean
		Get
			Return Me.e_p_w_renFieldSpecified
		End Get
		Set
			Me.e_p_w_renFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_w_nren() As Double
		Get
			Return Me.e_p_w_nrenField
		End Get
		Set
			Me.e_p_w_nrenField = value
		End Set
	End Property
	
	''' <summary>
	''' Public and settable, so code outside the serializer can also suppress or force e_p_w_nren in
	''' the output without touching its value.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_w_nrenSpecified() As Boolean
		Get
			Return Me.e_p_w_nrenFieldSpecified
		End Get
		Set
			Me.e_p_w_nrenFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_c_ren() As Double
		Get
			Return Me.e_p_c_renField
		End Get
		Set
			Me.e_p_c_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_c_renSpecified() As Boolean
		Get
			Return Me.e_p_c_renFieldSpecified
		End Get
		Set
			Me.e_p_c_renFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Binary serialization restores the backing field directly, so this setter is not run on that
	''' path, while XmlSerializer does go through it.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_c_nren() As Double
		Get
			Return Me.e_p_c_nrenField
		End Get
		Set
			Me.e_p_c_nrenField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_c_nrenSpecified() As Boolean
		Get
			Return Me.e_p_c_nrenFieldSpecified
		End Get
		Set
			Me.e_p_c_nrenFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_v_ren() As Double
		Get
			Return Me.e_p_v_renField
		End Get
		Set
			Me.e_p_v_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_v_renSpecified() As Boolean
		Get
			Return Me.e_p_v_renFieldSpecified
		End Get
		Set
			Me.e_p_v_renFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' The class carries DebuggerStepThrough, so step-into in a debugger passes over this accessor
	''' and every other accessor in the class.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_v_nren() As Double
		Get
			Return Me.e_p_v_nrenField
		End Get
		Set
			Me.e_p_v_nrenField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_v_nrenSpecified() As Boolean
		Get
			Return Me.e_p_v_nrenFieldSpecified
		End Get
		Set
			Me.e_p_v_nrenFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_t_ren() As Double
		Get
			Return Me.e_p_t_renField
		End Get
		Set
			Me.e_p_t_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_t_renSpecified() As Boolean
		Get
			Return Me.e_p_t_renFieldSpecified
		End Get
		Set
			Me.e_p_t_renFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_t_nren() As Double
		Get
			Return Me.e_p_t_nrenField
		End Get
		Set
			Me.e_p_t_nrenField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_t_nrenSpecified() As Boolean
		Get
			Return Me.e_p_t_nrenFieldSpecified
		End Get
		Set
			Me.e_p_t_nrenFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_l_ren() As Double
		Get
			Return Me.e_p_l_renField
		End Get
		Set
			Me.e_p_l_renField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_l_renSpecified() As Boolean
		Get
			Return Me.e_p_l_renFieldSpecified
		End Get
		Set
			Me.e_p_l_renFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Last of the e_p_ pairs. As with the others, writing it needs both this value and
	''' e_p_l_nrenSpecified set, in either order, before Serialize is called.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property e_p_l_nren() As Double
		Get
			Return Me.e_p_l_nrenField
		End Get
		Set
			Me.e_p_l_nrenField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property e_p_l_nrenSpecified() As Boolean
		Get
			Return Me.e_p_l_nrenFieldSpecified
		End Get
		Set
			Me.e_p_l_nrenFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Attribute names are matched case-sensitively on read, and an attribute the class does not
	''' know is skipped rather than rejected. A file carrying em_CO2 therefore loads without error
	''' but leaves em_co2Specified False.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property em_co2() As Double
		Get
			Return Me.em_co2Field
		End Get
		Set
			Me.em_co2Field = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property em_co2Specified() As Boolean
		Get
			Return Me.em_co2FieldSpecified
		End Get
		Set
			Me.em_co2FieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cgas_yr() As Double
		Get
			Return Me.cgas_yrField
		End Get
		Set
			Me.cgas_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cgas_yrSpecified() As Boolean
		Get
			Return Me.cgas_yrFieldSpecified
		End Get
		Set
			Me.cgas_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cgpl_yr() As Double
		Get
			Return Me.cgpl_yrField
		End Get
		Set
			Me.cgpl_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cgpl_yrSpecified() As Boolean
		Get
			Return Me.cgpl_yrFieldSpecified
		End Get
		Set
			Me.cgpl_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cgaso_yr() As Double
		Get
			Return Me.cgaso_yrField
		End Get
		Set
			Me.cgaso_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cgaso_yrSpecified() As Boolean
		Get
			Return Me.cgaso_yrFieldSpecified
		End Get
		Set
			Me.cgaso_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property colio_yr() As Double
		Get
			Return Me.colio_yrField
		End Get
		Set
			Me.colio_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property colio_yrSpecified() As Boolean
		Get
			Return Me.colio_yrFieldSpecified
		End Get
		Set
			Me.colio_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property ccarb_yr() As Double
		Get
			Return Me.ccarb_yrField
		End Get
		Set
			Me.ccarb_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property ccarb_yrSpecified() As Boolean
		Get
			Return Me.ccarb_yrFieldSpecified
		End Get
		Set
			Me.ccarb_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cbio_s_yr() As Double
		Get
			Return Me.cbio_s_yrField
		End Get
		Set
			Me.cbio_s_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cbio_s_yrSpecified() As Boolean
		Get
			Return Me.cbio_s_yrFieldSpecified
		End Get
		Set
			Me.cbio_s_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cbio_l_yr() As Double
		Get
			Return Me.cbio_l_yrField
		End Get
		Set
			Me.cbio_l_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cbio_l_yrSpecified() As Boolean
		Get
			Return Me.cbio_l_yrFieldSpecified
		End Get
		Set
			Me.cbio_l_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cel_yr() As Double
		Get
			Return Me.cel_yrField
		End Get
		Set
			Me.cel_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cel_yrSpecified() As Boolean
		Get
			Return Me.cel_yrFieldSpecified
		End Get
		Set
			Me.cel_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cth_yr() As Double
		Get
			Return Me.cth_yrField
		End Get
		Set
			Me.cth_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cth_yrSpecified() As Boolean
		Get
			Return Me.cth_yrFieldSpecified
		End Get
		Set
			Me.cth_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property ctc_yr() As Double
		Get
			Return Me.ctc_yrField
		End Get
		Set
			Me.ctc_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property ctc_yrSpecified() As Boolean
		Get
			Return Me.ctc_yrFieldSpecified
		End Get
		Set
			Me.ctc_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property crsu_yr() As Double
		Get
			Return Me.crsu_yrField
		End Get
		Set
			Me.crsu_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property crsu_yrSpecified() As Boolean
		Get
			Return Me.crsu_yrFieldSpecified
		End Get
		Set
			Me.crsu_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property csol_yr() As Double
		Get
			Return Me.csol_yrField
		End Get
		Set
			Me.csol_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property csol_yrSpecified() As Boolean
		Get
			Return Me.csol_yrFieldSpecified
		End Get
		Set
			Me.csol_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cfv_yr() As Double
		Get
			Return Me.cfv_yrField
		End Get
		Set
			Me.cfv_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cfv_yrSpecified() As Boolean
		Get
			Return Me.cfv_yrFieldSpecified
		End Get
		Set
			Me.cfv_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cfreec_yr() As Double
		Get
			Return Me.cfreec_yrField
		End Get
		Set
			Me.cfreec_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cfreec_yrSpecified() As Boolean
		Get
			Return Me.cfreec_yrFieldSpecified
		End Get
		Set
			Me.cfreec_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cpdc_yr() As Double
		Get
			Return Me.cpdc_yrField
		End Get
		Set
			Me.cpdc_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cpdc_yrSpecified() As Boolean
		Get
			Return Me.cpdc_yrFieldSpecified
		End Get
		Set
			Me.cpdc_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property cwd_yr() As Double
		Get
			Return Me.cwd_yrField
		End Get
		Set
			Me.cwd_yrField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property cwd_yrSpecified() As Boolean
		Get
			Return Me.cwd_yrFieldSpecified
		End Get
		Set
			Me.cwd_yrFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property ep_gl_nren_rif_ape() As Double
		Get
			Return Me.ep_gl_nren_rif_apeField
		End Get
		Set
			Me.ep_gl_nren_rif_apeField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property ep_gl_nren_rif_apeSpecified() As Boolean
		Get
			Return Me.ep_gl_nren_rif_apeFieldSpecified
		End Get
		Set
			Me.ep_gl_nren_rif_apeFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Attributes in XML have no order, so the sequence in which lim_a_4 to lim_f appear in a file
	''' means nothing on read; each one is matched by name alone.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_a_4() As Double
		Get
			Return Me.lim_a_4Field
		End Get
		Set
			Me.lim_a_4Field = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_a_4Specified() As Boolean
		Get
			Return Me.lim_a_4FieldSpecified
		End Get
		Set
			Me.lim_a_4FieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_a_3() As Double
		Get
			Return Me.lim_a_3Field
		End Get
		Set
			Me.lim_a_3Field = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_a_3Specified() As Boolean
		Get
			Return Me.lim_a_3FieldSpecified
		End Get
		Set
			Me.lim_a_3FieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_a_2() As Double
		Get
			Return Me.lim_a_2Field
		End Get
		Set
			Me.lim_a_2Field = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_a_2Specified() As Boolean
		Get
			Return Me.lim_a_2FieldSpecified
		End Get
		Set
			Me.lim_a_2FieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_a_1() As Double
		Get
			Return Me.lim_a_1Field
		End Get
		Set
			Me.lim_a_1Field = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_a_1Specified() As Boolean
		Get
			Return Me.lim_a_1FieldSpecified
		End Get
		Set
			Me.lim_a_1FieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_b() As Double
		Get
			Return Me.lim_bField
		End Get
		Set
			Me.lim_bField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_bSpecified() As Boolean
		Get
			Return Me.lim_bFieldSpecified
		End Get
		Set
			Me.lim_bFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_c() As Double
		Get
			Return Me.lim_cField
		End Get
		Set
			Me.lim_cField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_cSpecified() As Boolean
		Get
			Return Me.lim_cFieldSpecified
		End Get
		Set
			Me.lim_cFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_d() As Double
		Get
			Return Me.lim_dField
		End Get
		Set
			Me.lim_dField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_dSpecified() As Boolean
		Get
			Return Me.lim_dFieldSpecified
		End Get
		Set
			Me.lim_dFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_e() As Double
		Get
			Return Me.lim_eField
		End Get
		Set
			Me.lim_eField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_eSpecified() As Boolean
		Get
			Return Me.lim_eFieldSpecified
		End Get
		Set
			Me.lim_eFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property lim_f() As Double
		Get
			Return Me.lim_fField
		End Get
		Set
			Me.lim_fField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property lim_fSpecified() As Boolean
		Get
			Return Me.lim_fFieldSpecified
		End Get
		Set
			Me.lim_fFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Any non-Nothing string is written, with characters such as &amp; and quotes escaped by the
	''' writer; no list of allowed values is checked here.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property classe() As String
		Get
			Return Me.classeField
		End Get
		Set
			' Assigning Nothing removes the attribute from the next write; there is no flag to
			' clear.
			Me.classeField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property s_u_h() As Double
		Get
			Return Me.s_u_hField
		End Get
		Set
			Me.s_u_hField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property s_u_hSpecified() As Boolean
		Get
			Return Me.s_u_hFieldSpecified
		End Get
		Set
			Me.s_u_hFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property s_u_c() As Double
		Get
			Return Me.s_u_cField
		End Get
		Set
			Me.s_u_cField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property s_u_cSpecified() As Boolean
		Get
			Return Me.s_u_cFieldSpecified
		End Get
		Set
			Me.s_u_cFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property s_u() As Double
		Get
			Return Me.s_uField
		End Get
		Set
			Me.s_uField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property s_uSpecified() As Boolean
		Get
			Return Me.s_uFieldSpecified
		End Get
		Set
			Me.s_uFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property v_l_h() As Double
		Get
			Return Me.v_l_hField
		End Get
		Set
			Me.v_l_hField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property v_l_hSpecified() As Boolean
		Get
			Return Me.v_l_hFieldSpecified
		End Get
		Set
			Me.v_l_hFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property v_l_c() As Double
		Get
			Return Me.v_l_cField
		End Get
		Set
			Me.v_l_cField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property v_l_cSpecified() As Boolean
		Get
			Return Me.v_l_cFieldSpecified
		End Get
		Set
			Me.v_l_cFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Written as lowercase true or false, the XML Schema form, not as the True and False that VB's
	''' ToString gives.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioClimatizzazioneInvernale() As Boolean
		Get
			Return Me.servizioClimatizzazioneInvernaleField
		End Get
		Set
			Me.servizioClimatizzazioneInvernaleField = value
		End Set
	End Property
	
	''' <summary>
	''' A file with servizioClimatizzazioneInvernale="0" reads back as False with this flag True and
	''' is then written as "false", so the text can change on a round trip while the value does not.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioClimatizzazioneInvernaleSpecified() As Boolean
		Get
			Return Me.servizioClimatizzazioneInvernaleFieldSpecified
		End Get
		Set
			Me.servizioClimatizzazioneInvernaleFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioClimatizzazioneEstiva() As Boolean
		Get
			Return Me.servizioClimatizzazioneEstivaField
		End Get
		Set
			Me.servizioClimatizzazioneEstivaField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioClimatizzazioneEstivaSpecified() As Boolean
		Get
			Return Me.servizioClimatizzazioneEstivaFieldSpecified
		End Get
		Set
			Me.servizioClimatizzazioneEstivaFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioVentilazioneMeccanica() As Boolean
		Get
			Return Me.servizioVentilazioneMeccanicaField
		End Get
		Set
			Me.servizioVentilazioneMeccanicaField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioVentilazioneMeccanicaSpecified() As Boolean
		Get
			Return Me.servizioVentilazioneMeccanicaFieldSpecified
		End Get
		Set
			Me.servizioVentilazioneMeccanicaFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioProduzioneACS() As Boolean
		Get
			Return Me.servizioProduzioneACSField
		End Get
		Set
			Me.servizioProduzioneACSField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioProduzioneACSSpecified() As Boolean
		Get
			Return Me.servizioProduzioneACSFieldSpecified
		End Get
		Set
			Me.servizioProduzioneACSFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioIlluminazione() As Boolean
		Get
			Return Me.servizioIlluminazioneField
		End Get
		Set
			Me.servizioIlluminazioneField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioIlluminazioneSpecified() As Boolean
		Get
			Return Me.servizioIlluminazioneFieldSpecified
		End Get
		Set
			Me.servizioIlluminazioneFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property servizioTrasporto() As Boolean
		Get
			Return Me.servizioTrasportoField
		End Get
		Set
			Me.servizioTrasportoField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property servizioTrasportoSpecified() As Boolean
		Get
			Return Me.servizioTrasportoFieldSpecified
		End Get
		Set
			Me.servizioTrasportoFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property superficieDisperdenteTotale() As Double
		Get
			Return Me.superficieDisperdenteTotaleField
		End Get
		Set
			Me.superficieDisperdenteTotaleField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property superficieDisperdenteTotaleSpecified() As Boolean
		Get
			Return Me.superficieDisperdenteTotaleFieldSpecified
		End Get
		Set
			Me.superficieDisperdenteTotaleFieldSpecified = value
		End Set
	End Property
	
	''' <summary>
	''' Stored as given; the class does not compute it from superficieDisperdenteTotale or any other
	''' value, so changing those leaves this one as it was.
	''' </summary>
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property fattoreDiForma() As Double
		Get
			Return Me.fattoreDiFormaField
		End Get
		Set
			Me.fattoreDiFormaField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property fattoreDiFormaSpecified() As Boolean
		Get
			Return Me.fattoreDiFormaFieldSpecified
		End Get
		Set
			Me.fattoreDiFormaFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property superficieDisperdenteTotaleC() As Double
		Get
			Return Me.superficieDisperdenteTotaleCField
		End Get
		Set
			Me.superficieDisperdenteTotaleCField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property superficieDisperdenteTotaleCSpecified() As Boolean
		Get
			Return Me.superficieDisperdenteTotaleCFieldSpecified
		End Get
		Set
			Me.superficieDisperdenteTotaleCFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property destinazioneResidenziale() As Boolean
		Get
			Return Me.destinazioneResidenzialeField
		End Get
		Set
			Me.destinazioneResidenzialeField = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property destinazioneResidenzialeSpecified() As Boolean
		Get
			Return Me.destinazioneResidenzialeFieldSpecified
		End Get
		Set
			Me.destinazioneResidenzialeFieldSpecified = value
		End Set
	End Property
	
	<System.Xml.Serialization.XmlAttributeAttribute()>  _
	Public Property destinazioneNonResidenziale() As Boolean
		Get
			Return Me.destinazioneNonResidenzialeField
		End Get
		Set
			Me.destinazioneNonResidenzialeField = value
		End Set
	End Property
	
	''' <summary>
	''' Last flag of the class. An instance built with the parameterless constructor and no flags
	''' raised serializes to an element that carries only classe, and only if classe is not Nothing.
	''' </summary>
	<System.Xml.Serialization.XmlIgnoreAttribute()>  _
	Public Property destinazioneNonResidenzialeSpecified() As Boolean
		Get
			Return Me.destinazioneNonResidenzialeFieldSpecified
		End Get
		Set
			Me.destinazioneNonResidenzialeFieldSpecified = value
		End Set
	End Property
End Class
End Namespace
