' Defines plain data classes that System.Xml.Serialization.XmlSerializer maps to and from XML
' attributes and child elements, all in one shared XML namespace. The classes contain only
' field-backed properties, so data flows in through setters when the serializer reads a document
' and out through getters when it writes one. Most optional numeric and Boolean attributes are
' paired with an XmlIgnore'd "Specified" flag, which decides whether the attribute is written and
' records whether it was present when read. The pipe classes form an inheritance chain rooted at
' tuboBaseType, and XmlInclude lists let the serializer read and write derived instances through
' base-typed members.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace CENED_2_0
	
	''' <summary>
	''' Root record for one group of settings: a child list of activity entries plus five optional
	''' attributes. Every optional attribute here has a Specified partner, so a freshly constructed
	''' instance serializes as an element with no attributes and, if elencoAttivita is Nothing, no
	''' children.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class acsType
		
		''' <summary>
		''' Backing array for elencoAttivita; it stays Nothing until a caller assigns it or the
		''' serializer reads a matching wrapper element.
		''' </summary>
		Private elencoAttivitaField() As acsAttivitaType
		
		Private presenzaDocceField As Boolean
		
		''' <summary>
		''' Companion flag for presenzaDocceField; it lets a missing attribute be told apart from an
		''' explicit false, which the Boolean alone cannot do.
		''' </summary>
		Private presenzaDocceFieldSpecified As Boolean
		
		Private efficienzaScambiatoreField As Double
		
		Private efficienzaScambiatoreFieldSpecified As Boolean
		
		Private docciaConRecuperoField As Integer
		
		Private docciaConRecuperoFieldSpecified As Boolean
		
		Private docciaSenzaRecuperoField As Integer
		
		Private docciaSenzaRecuperoFieldSpecified As Boolean
		
		Private vascaField As Integer
		
		Private vascaFieldSpecified As Boolean
		
		''' <summary>
		''' Serialized as a wrapper element named elencoAttivita containing one "attivita" element
		''' per array entry. IsNullable:=false means a Nothing entry inside the array is skipped on
		''' output rather than written as an xsi:nil element. For example, an array of two
		''' acsAttivitaType objects produces one wrapper with two attivita children.
		''' </summary>
		<System.Xml.Serialization.XmlArrayItemAttribute("attivita", IsNullable:=false)>  _
		Public Property elencoAttivita() As acsAttivitaType()
			Get
				Return Me.elencoAttivitaField
			End Get
			Set
				Me.elencoAttivitaField = value
			End Set
		End Property
		
		''' <summary>
		''' Written as an xs:boolean attribute ("true" or "false") only when presenzaDocceSpecified
		''' is True; reading also accepts "1" and "0".
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property presenzaDocce() As Boolean
			Get
				Return Me.presenzaDocceField
			End Get
			Set
				Me.presenzaDocceField = value
			End Set
		End Property
		
		''' <summary>
		''' XmlSerializer recognises the name pattern property-plus-"Specified". When serializing,
		''' presenzaDocce is emitted only if this is True. When deserializing, the serializer sets
		''' it True if the attribute was present. Code that sets presenzaDocce must also set this
		''' flag, or the value is silently dropped from the output.
		''' </summary>
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property presenzaDocceSpecified() As Boolean
			Get
				Return Me.presenzaDocceFieldSpecified
			End Get
			Set
				Me.presenzaDocceFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Doubles are written with culture-invariant formatting, so 0.85 is always written as
		''' "0.85" with a dot, whatever the thread culture. A comma-separated value in the input
		''' fails to parse.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property efficienzaScambiatore() As Double
			Get
				Return Me.efficienzaScambiatoreField
			End Get
			Set
				Me.efficienzaScambiatoreField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property efficienzaScambiatoreSpecified() As Boolean
			Get
				Return Me.efficienzaScambiatoreFieldSpecified
			End Get
			Set
				Me.efficienzaScambiatoreFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Integer attribute gated by docciaConRecuperoSpecified. For example, setting
		''' docciaConRecupero = 2 without setting the flag writes no attribute, and reading that
		''' output back yields 0 with the flag False.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property docciaConRecupero() As Integer
			Get
				Return Me.docciaConRecuperoField
			End Get
			Set
				Me.docciaConRecuperoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property docciaConRecuperoSpecified() As Boolean
			Get
				Return Me.docciaConRecuperoFieldSpecified
			End Get
			Set
				Me.docciaConRecuperoFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Same Specified pairing as docciaConRecupero; the two counts are stored and serialized
		''' independently, and nothing here checks or combines them.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property docciaSenzaRecupero() As Integer
			Get
				Return Me.docciaSenzaRecuperoField
			End Get
			Set
				Me.docciaSenzaRecuperoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property docciaSenzaRecuperoSpecified() As Boolean
			Get
				Return Me.docciaSenzaRecuperoFieldSpecified
			End Get
			Set
				Me.docciaSenzaRecuperoFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' After reading an element carrying vasca="3", this returns 3 and vascaSpecified is True.
		''' If the attribute is absent, this returns 0 and the flag is False, so callers should test
		''' the flag before treating 0 as a real value.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property vasca() As Integer
			Get
				Return Me.vascaField
			End Get
			Set
				Me.vascaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property vascaSpecified() As Boolean
			Get
				Return Me.vascaFieldSpecified
			End Get
			Set
				Me.vascaFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' One entry of acsType.elencoAttivita, serialized as an "attivita" element with two
	''' attributes.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class acsAttivitaType
		
		''' <summary>
		''' Unlike n_uField, this has no Specified companion, so the attribute is always written,
		''' even when it holds the default 0.
		''' </summary>
		Private tipoAttivitaField As Integer
		
		Private n_uField As Integer
		
		Private n_uFieldSpecified As Boolean
		
		''' <summary>
		''' A mandatory attribute by construction: it is emitted on every serialization. If an input
		''' element lacks it, the property simply keeps 0, and the serializer raises no error.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property tipoAttivita() As Integer
			Get
				Return Me.tipoAttivitaField
			End Get
			Set
				Me.tipoAttivitaField = value
			End Set
		End Property
		
		''' <summary>
		''' Optional counterpart to tipoAttivita; it is written only when n_uSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property n_u() As Integer
			Get
				Return Me.n_uField
			End Get
			Set
				Me.n_uField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property n_uSpecified() As Boolean
			Get
				Return Me.n_uFieldSpecified
			End Get
			Set
				Me.n_uFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Per-zone record that links, through an integer reference, to another system record and owns
	''' a list of pipe entries. Neither reference nor id is checked for existence or uniqueness
	''' here; any such matching happens in the code that consumes these objects.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class sistemaImpiantisticoAcsZonaType
		
		Private tubiUtenzeField() As tuboUtenzaType
		
		Private idField As Integer
		
		Private rifSistemaAcsField As Integer
		
		''' <summary>
		''' Serialized as a tubiUtenze wrapper with one "tuboUtenza" element per entry. Items are
		''' declared as tuboUtenzaType, so instances of that type or of any subtype the serializer
		''' knows can be stored.
		''' </summary>
		<System.Xml.Serialization.XmlArrayItemAttribute("tuboUtenza", IsNullable:=false)>  _
		Public Property tubiUtenze() As tuboUtenzaType()
			Get
				Return Me.tubiUtenzeField
			End Get
			Set
				Me.tubiUtenzeField = value
			End Set
		End Property
		
		''' <summary>
		''' Always written, because it has no Specified flag; a value of 0 appears in the output as
		''' id="0".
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
		''' Plain integer reference, always written. A missing attribute on input leaves 0, which
		''' cannot be told apart from an explicit 0.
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
	''' Abstract middle layer of the pipe hierarchy: it adds three optional Double attributes to the
	''' tuboBaseType attributes. Because it is MustInherit, the serializer cannot create it
	''' directly, so an element whose xsi:type names this type cannot be deserialized. Only concrete
	''' types from the XmlInclude list can appear where a tuboType-typed member is read.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboUtenzaType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboDistribuzioneType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboTerziarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboAeraulicoType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboSecondarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboPrimarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboCircuitoGSType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboRicircoloType))>  _
	Public MustInherit Class tuboType
		Inherits tuboBaseType
		
		''' <summary>
		''' Backing store for l_i, paired with l_iFieldSpecified; both start at their defaults (0.0
		''' and False) on construction.
		''' </summary>
		Private l_iField As Double
		
		Private l_iFieldSpecified As Boolean
		
		Private u_iField As Double
		
		Private u_iFieldSpecified As Boolean
		
		Private u_eField As Double
		
		Private u_eFieldSpecified As Boolean
		
		''' <summary>
		''' Inherited unchanged by every pipe subclass shown, so all of them share this attribute
		''' name and its Specified rule.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property l_i() As Double
			Get
				Return Me.l_iField
			End Get
			Set
				Me.l_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property l_iSpecified() As Boolean
			Get
				Return Me.l_iFieldSpecified
			End Get
			Set
				Me.l_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Independent optional Double; writing it depends only on u_iSpecified, not on whether l_i
		''' or u_e are set.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property u_i() As Double
			Get
				Return Me.u_iField
			End Get
			Set
				Me.u_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property u_iSpecified() As Boolean
			Get
				Return Me.u_iFieldSpecified
			End Get
			Set
				Me.u_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Same optional pattern as u_i; the serializer never derives one of these three values
		''' from the others.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property u_e() As Double
			Get
				Return Me.u_eField
			End Get
			Set
				Me.u_eField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property u_eSpecified() As Boolean
			Get
				Return Me.u_eFieldSpecified
			End Get
			Set
				Me.u_eFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Concrete root of the pipe hierarchy, holding the attributes common to all pipe kinds. Its
	''' XmlInclude list names tuboType and the concrete subclasses, so a member typed as
	''' tuboBaseType can hold any of them. The serializer marks such an instance with an xsi:type
	''' attribute on output and uses that attribute to choose the class on input.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboUtenzaType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboDistribuzioneType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboTerziarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboAeraulicoType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboSecondarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboPrimarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboCircuitoGSType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboRicircoloType))>  _
	Public Class tuboBaseType
		
		''' <summary>
		''' Identity value with no Specified flag, so it is written on every pipe element of any
		''' subclass.
		''' </summary>
		Private idField As Integer
		
		Private rifAmbienteField As Integer
		
		Private rifAmbienteFieldSpecified As Boolean
		
		Private rifZonaField As Integer
		
		Private rifZonaFieldSpecified As Boolean
		
		''' <summary>
		''' Integer with no Specified flag, written always; a missing attribute on input gives 0.
		''' </summary>
		Private posizioneField As Integer
		
		Private colorazioneField As Integer
		
		Private colorazioneFieldSpecified As Boolean
		
		''' <summary>
		''' Reference-typed, so no Specified flag is needed: a Nothing value leaves the attribute
		''' out entirely, whereas an empty string writes nome="".
		''' </summary>
		Private nomeField As String
		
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
		''' Optional reference gated by rifAmbienteSpecified; it is stored independently of rifZona,
		''' and both, one or neither may be present.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifAmbiente() As Integer
			Get
				Return Me.rifAmbienteField
			End Get
			Set
				Me.rifAmbienteField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property rifAmbienteSpecified() As Boolean
			Get
				Return Me.rifAmbienteFieldSpecified
			End Get
			Set
				Me.rifAmbienteFieldSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifZona() As Integer
			Get
				Return Me.rifZonaField
			End Get
			Set
				Me.rifZonaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property rifZonaSpecified() As Boolean
			Get
				Return Me.rifZonaFieldSpecified
			End Get
			Set
				Me.rifZonaFieldSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property posizione() As Integer
			Get
				Return Me.posizioneField
			End Get
			Set
				Me.posizioneField = value
			End Set
		End Property
		
		''' <summary>
		''' Optional integer gated by colorazioneSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property colorazione() As Integer
			Get
				Return Me.colorazioneField
			End Get
			Set
				Me.colorazioneField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property colorazioneSpecified() As Boolean
			Get
				Return Me.colorazioneFieldSpecified
			End Get
			Set
				Me.colorazioneFieldSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property nome() As String
			Get
				Return Me.nomeField
			End Get
			Set
				Me.nomeField = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Second abstract layer, extending tuboType with distribution attributes. tuboCircuitoGSType
	''' and tuboRicircoloType do not derive from this class, so code that reads psi_i or rifTubo
	''' through a tuboDistribuzioneType reference does not see their values.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboTerziarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboAeraulicoType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboSecondarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboPrimarioType))>  _
	Public MustInherit Class tuboDistribuzioneType
		Inherits tuboType
		
		''' <summary>
		''' Integer reference to another pipe's id, stored as a plain number; the serializer builds
		''' no object link from it.
		''' </summary>
		Private rifTuboField As Integer
		
		Private rifTuboFieldSpecified As Boolean
		
		Private psi_iField As Double
		
		Private psi_iFieldSpecified As Boolean
		
		Private delta_lField As Double
		
		Private delta_lFieldSpecified As Boolean
		
		Private valutazioneTrasmittanzaPerTemperaturaField As Boolean
		
		Private valutazioneTrasmittanzaPerTemperaturaFieldSpecified As Boolean
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifTubo() As Integer
			Get
				Return Me.rifTuboField
			End Get
			Set
				Me.rifTuboField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property rifTuboSpecified() As Boolean
			Get
				Return Me.rifTuboFieldSpecified
			End Get
			Set
				Me.rifTuboFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by psi_iSpecified. tuboCircuitoGSType and tuboRicircoloType
		''' declare their own separate psi_i members with the same XML attribute name.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property psi_i() As Double
			Get
				Return Me.psi_iField
			End Get
			Set
				Me.psi_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property psi_iSpecified() As Boolean
			Get
				Return Me.psi_iFieldSpecified
			End Get
			Set
				Me.psi_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double written only when delta_lSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property delta_l() As Double
			Get
				Return Me.delta_lField
			End Get
			Set
				Me.delta_lField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property delta_lSpecified() As Boolean
			Get
				Return Me.delta_lFieldSpecified
			End Get
			Set
				Me.delta_lFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Boolean option with its own Specified flag, so three states are kept: absent, "true" and
		''' "false".
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property valutazioneTrasmittanzaPerTemperatura() As Boolean
			Get
				Return Me.valutazioneTrasmittanzaPerTemperaturaField
			End Get
			Set
				Me.valutazioneTrasmittanzaPerTemperaturaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property valutazioneTrasmittanzaPerTemperaturaSpecified() As Boolean
			Get
				Return Me.valutazioneTrasmittanzaPerTemperaturaFieldSpecified
			End Get
			Set
				Me.valutazioneTrasmittanzaPerTemperaturaFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Only concrete class in the tuboDistribuzioneType branch shown. It adds shape and size
	''' attributes, all optional and each with its own Specified flag. The XmlInclude entries let a
	''' member typed as this class carry tuboSecondarioType or tuboPrimarioType instances tagged
	''' with xsi:type.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboSecondarioType)),  _
	 System.Xml.Serialization.XmlIncludeAttribute(GetType(tuboPrimarioType))>  _
	Public Class tuboAeraulicoType
		Inherits tuboDistribuzioneType
		
		Private lReteField As Double
		
		Private lReteFieldSpecified As Boolean
		
		''' <summary>
		''' Integer selector stored as is; nothing here checks it against d_e_i, d_int_i, a or b, so
		''' any combination of these may be set together.
		''' </summary>
		Private geometriaCondottaField As Integer
		
		Private geometriaCondottaFieldSpecified As Boolean
		
		Private d_e_iField As Double
		
		Private d_e_iFieldSpecified As Boolean
		
		Private d_int_iField As Double
		
		Private d_int_iFieldSpecified As Boolean
		
		Private aField As Double
		
		Private aFieldSpecified As Boolean
		
		Private bField As Double
		
		Private bFieldSpecified As Boolean
		
		Private sField As Double
		
		Private sFieldSpecified As Boolean
		
		''' <summary>
		''' Optional Double gated by lReteSpecified, independent of the inherited l_i attribute.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property lRete() As Double
			Get
				Return Me.lReteField
			End Get
			Set
				Me.lReteField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property lReteSpecified() As Boolean
			Get
				Return Me.lReteFieldSpecified
			End Get
			Set
				Me.lReteFieldSpecified = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property geometriaCondotta() As Integer
			Get
				Return Me.geometriaCondottaField
			End Get
			Set
				Me.geometriaCondottaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property geometriaCondottaSpecified() As Boolean
			Get
				Return Me.geometriaCondottaFieldSpecified
			End Get
			Set
				Me.geometriaCondottaFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double written only when d_e_iSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property d_e_i() As Double
			Get
				Return Me.d_e_iField
			End Get
			Set
				Me.d_e_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property d_e_iSpecified() As Boolean
			Get
				Return Me.d_e_iFieldSpecified
			End Get
			Set
				Me.d_e_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by d_int_iSpecified; no relation to d_e_i is enforced.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property d_int_i() As Double
			Get
				Return Me.d_int_iField
			End Get
			Set
				Me.d_int_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property d_int_iSpecified() As Boolean
			Get
				Return Me.d_int_iFieldSpecified
			End Get
			Set
				Me.d_int_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by aSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property a() As Double
			Get
				Return Me.aField
			End Get
			Set
				Me.aField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property aSpecified() As Boolean
			Get
				Return Me.aFieldSpecified
			End Get
			Set
				Me.aFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by bSpecified; it is set and serialized separately from a.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property b() As Double
			Get
				Return Me.bField
			End Get
			Set
				Me.bField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property bSpecified() As Boolean
			Get
				Return Me.bFieldSpecified
			End Get
			Set
				Me.bFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by sSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property s() As Double
			Get
				Return Me.sField
			End Get
			Set
				Me.sField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property sSpecified() As Boolean
			Get
				Return Me.sFieldSpecified
			End Get
			Set
				Me.sFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Concrete pipe type derived straight from tuboType. It declares its own psi_i and rifTubo,
	''' which serialize with the same attribute names as those on tuboDistribuzioneType but are
	''' distinct members. Because of this, polymorphic code must handle this class separately.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class tuboCircuitoGSType
		Inherits tuboType
		
		Private psi_iField As Double
		
		Private psi_iFieldSpecified As Boolean
		
		Private rifTuboField As Integer
		
		Private rifTuboFieldSpecified As Boolean
		
		''' <summary>
		''' Own declaration, not inherited; it follows the same Specified rule as the
		''' tuboDistribuzioneType member of the same name.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property psi_i() As Double
			Get
				Return Me.psi_iField
			End Get
			Set
				Me.psi_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property psi_iSpecified() As Boolean
			Get
				Return Me.psi_iFieldSpecified
			End Get
			Set
				Me.psi_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional integer reference, written only when rifTuboSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifTubo() As Integer
			Get
				Return Me.rifTuboField
			End Get
			Set
				Me.rifTuboField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property rifTuboSpecified() As Boolean
			Get
				Return Me.rifTuboFieldSpecified
			End Get
			Set
				Me.rifTuboFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Another concrete sibling under tuboType, with the same two extra members as
	''' tuboCircuitoGSType; the two classes differ only in type name and therefore in their xsi:type
	''' value.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class tuboRicircoloType
		Inherits tuboType
		
		Private psi_iField As Double
		
		Private psi_iFieldSpecified As Boolean
		
		Private rifTuboField As Integer
		
		Private rifTuboFieldSpecified As Boolean
		
		''' <summary>
		''' Separate member from the psi_i declared on tuboDistribuzioneType and tuboCircuitoGSType,
		''' with the same optional pattern.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property psi_i() As Double
			Get
				Return Me.psi_iField
			End Get
			Set
				Me.psi_iField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property psi_iSpecified() As Boolean
			Get
				Return Me.psi_iFieldSpecified
			End Get
			Set
				Me.psi_iFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional integer reference gated by rifTuboSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifTubo() As Integer
			Get
				Return Me.rifTuboField
			End Get
			Set
				Me.rifTuboField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property rifTuboSpecified() As Boolean
			Get
				Return Me.rifTuboFieldSpecified
			End Get
			Set
				Me.rifTuboFieldSpecified = value
			End Set
		End Property
	End Class
	
	''' <summary>
	''' Per-zone record for a second kind of system: a repeated child element, two always-written
	''' integers and a set of optional settings. As with sistemaImpiantisticoAcsZonaType,
	''' rifSistemaRaf is a bare number, and nothing here resolves or validates it.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
	 System.SerializableAttribute(),  _
	 System.Diagnostics.DebuggerStepThroughAttribute(),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
	Public Class sistemaImpiantisticoRafZonaType
		
		''' <summary>
		''' Backing array for tipoTerminaleRaf; Nothing produces no child elements on output.
		''' </summary>
		Private tipoTerminaleRafField() As tipoTerminaleRafType
		
		Private idField As Integer
		
		Private rifSistemaRafField As Integer
		
		Private tempProgettoAriaImmissioneField As Double
		
		Private tempProgettoAriaImmissioneFieldSpecified As Boolean
		
		Private sistemaPerVentilazioneField As Boolean
		
		Private sistemaPerVentilazioneFieldSpecified As Boolean
		
		Private sistemaMistoField As Boolean
		
		Private sistemaMistoFieldSpecified As Boolean
		
		Private controlloQualitaAriaField As Boolean
		
		Private controlloQualitaAriaFieldSpecified As Boolean
		
		Private sup_va_sup_c_jField As Double
		
		Private sup_va_sup_c_jFieldSpecified As Boolean
		
		Private destinazioneVelocitaAriaField As Integer
		
		Private destinazioneVelocitaAriaFieldSpecified As Boolean
		
		Private velocitaAriaCondottaField As Double
		
		Private velocitaAriaCondottaFieldSpecified As Boolean
		
		Private conduttivitaCondottaField As Double
		
		Private conduttivitaCondottaFieldSpecified As Boolean
		
		''' <summary>
		''' XmlElementAttribute on an array means the items are written directly under this record
		''' as repeated "tipoTerminaleRaf" elements, with no wrapper element, unlike elencoAttivita
		''' and tubiUtenze. On input, every matching child element is collected into this array in
		''' document order.
		''' </summary>
		<System.Xml.Serialization.XmlElementAttribute("tipoTerminaleRaf")>  _
		Public Property tipoTerminaleRaf() As tipoTerminaleRafType()
			Get
				Return Me.tipoTerminaleRafField
			End Get
			Set
				Me.tipoTerminaleRafField = value
			End Set
		End Property
		
		''' <summary>
		''' Always written, with no Specified flag.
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
		''' Always written; a missing attribute on input leaves 0.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property rifSistemaRaf() As Integer
			Get
				Return Me.rifSistemaRafField
			End Get
			Set
				Me.rifSistemaRafField = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double, written with culture-invariant formatting only when
		''' tempProgettoAriaImmissioneSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property tempProgettoAriaImmissione() As Double
			Get
				Return Me.tempProgettoAriaImmissioneField
			End Get
			Set
				Me.tempProgettoAriaImmissioneField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property tempProgettoAriaImmissioneSpecified() As Boolean
			Get
				Return Me.tempProgettoAriaImmissioneFieldSpecified
			End Get
			Set
				Me.tempProgettoAriaImmissioneFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Boolean gated by sistemaPerVentilazioneSpecified; it is stored independently of
		''' sistemaMisto, so nothing prevents both being True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property sistemaPerVentilazione() As Boolean
			Get
				Return Me.sistemaPerVentilazioneField
			End Get
			Set
				Me.sistemaPerVentilazioneField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property sistemaPerVentilazioneSpecified() As Boolean
			Get
				Return Me.sistemaPerVentilazioneFieldSpecified
			End Get
			Set
				Me.sistemaPerVentilazioneFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Boolean, with absent, "true" and "false" kept apart through
		''' sistemaMistoSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property sistemaMisto() As Boolean
			Get
				Return Me.sistemaMistoField
			End Get
			Set
				Me.sistemaMistoField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property sistemaMistoSpecified() As Boolean
			Get
				Return Me.sistemaMistoFieldSpecified
			End Get
			Set
				Me.sistemaMistoFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Boolean gated by controlloQualitaAriaSpecified.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property controlloQualitaAria() As Boolean
			Get
				Return Me.controlloQualitaAriaField
			End Get
			Set
				Me.controlloQualitaAriaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property controlloQualitaAriaSpecified() As Boolean
			Get
				Return Me.controlloQualitaAriaFieldSpecified
			End Get
			Set
				Me.controlloQualitaAriaFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double gated by sup_va_sup_c_jSpecified; no range is enforced.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property sup_va_sup_c_j() As Double
			Get
				Return Me.sup_va_sup_c_jField
			End Get
			Set
				Me.sup_va_sup_c_jField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property sup_va_sup_c_jSpecified() As Boolean
			Get
				Return Me.sup_va_sup_c_jFieldSpecified
			End Get
			Set
				Me.sup_va_sup_c_jFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Integer selector gated by destinazioneVelocitaAriaSpecified. It has no declared link to
		''' velocitaAriaCondotta, so either may be set without the other.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property destinazioneVelocitaAria() As Integer
			Get
				Return Me.destinazioneVelocitaAriaField
			End Get
			Set
				Me.destinazioneVelocitaAriaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property destinazioneVelocitaAriaSpecified() As Boolean
			Get
				Return Me.destinazioneVelocitaAriaFieldSpecified
			End Get
			Set
				Me.destinazioneVelocitaAriaFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Optional Double written only when velocitaAriaCondottaSpecified is True.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property velocitaAriaCondotta() As Double
			Get
				Return Me.velocitaAriaCondottaField
			End Get
			Set
				Me.velocitaAriaCondottaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property velocitaAriaCondottaSpecified() As Boolean
			Get
				Return Me.velocitaAriaCondottaFieldSpecified
			End Get
			Set
				Me.velocitaAriaCondottaFieldSpecified = value
			End Set
		End Property
		
		''' <summary>
		''' Last optional Double of this record, with the same Specified rule: setting the value
		''' without setting conduttivitaCondottaSpecified leaves it out of the XML.
		''' </summary>
		<System.Xml.Serialization.XmlAttributeAttribute()>  _
		Public Property conduttivitaCondotta() As Double
			Get
				Return Me.conduttivitaCondottaField
			End Get
			Set
				Me.conduttivitaCondottaField = value
			End Set
		End Property
		
		<System.Xml.Serialization.XmlIgnoreAttribute()>  _
		Public Property conduttivitaCondottaSpecified() As Boolean
			Get
				Return Me.conduttivitaCondottaFieldSpecified
			End Get
			Set
				Me.conduttivitaCondottaFieldSpecified = value
			End Set
		End Property
	End Class
	
End Namespace
