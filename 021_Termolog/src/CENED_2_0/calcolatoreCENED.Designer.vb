Namespace CENED_2_0

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class tipoTerminaleRafType

    Inherits ausiliariElettriciType

    Private tuboSecondarioField() As tuboSecondarioType

    Private reteTerziariaField() As reteTerziariaType

    Private ventilatoriField As ventilatoriType

    Private idField As Integer

    Private prioritaField As Integer

    Private potenzaProgettoField As Double

    Private potenzaProgettoFieldSpecified As Boolean

    Private tipoTerminaleField As Integer

    Private tipoRegolazioneField As Integer

    Private caratteristicaRegolazioneField As Integer

    Private caratteristicaRegolazioneFieldSpecified As Boolean

    Private tempMandataTerminaleField As Double

    Private tempMandataTerminaleFieldSpecified As Boolean

    Private potenzaAusiliariaField As Double

    Private potenzaAusiliariaFieldSpecified As Boolean

    Private ventilatoreContinuoField As Boolean

    Private ventilatoreContinuoFieldSpecified As Boolean

    Private tipoVentilatoreField As Integer

    Private tipoVentilatoreFieldSpecified As Boolean

    Private tipoAusiliarioField As Integer

    Private tipoAusiliarioFieldSpecified As Boolean

    Private eta_ee_cField As Double

    Private eta_ee_cFieldSpecified As Boolean

    Private modalitaVentilatoreField As Integer

    Private modalitaVentilatoreFieldSpecified As Boolean

    Private w_CA_da_puntoField As Double

    Private w_CA_da_puntoFieldSpecified As Boolean

    Private v_C_s_desField As Double

    Private v_C_s_desFieldSpecified As Boolean

    Private qc_e_in_i_jField As Double

    Private qc_e_in_i_jFieldSpecified As Boolean

    Private regolazioneClimaticaField As Boolean

    Private regolazioneClimaticaFieldSpecified As Boolean

    Private valvolaRegolazionePresenteField As Boolean

    Private valvolaRegolazionePresenteFieldSpecified As Boolean

    Private nomeField As String

    <System.Xml.Serialization.XmlElementAttribute("tuboSecondario")>
    Public Property tuboSecondario() As tuboSecondarioType()
        Get
            Return Me.tuboSecondarioField
        End Get
        Set(ByVal value As tuboSecondarioType())
            Me.tuboSecondarioField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("reteTerziaria")>
    Public Property reteTerziaria() As reteTerziariaType()
        Get
            Return Me.reteTerziariaField
        End Get
        Set(ByVal value As reteTerziariaType())
            Me.reteTerziariaField = value
        End Set
    End Property

    Public Property ventilatori() As ventilatoriType
        Get
            Return Me.ventilatoriField
        End Get
        Set(ByVal value As ventilatoriType)
            Me.ventilatoriField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property priorita() As Integer
        Get
            Return Me.prioritaField
        End Get
        Set(ByVal value As Integer)
            Me.prioritaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property potenzaProgetto() As Double
        Get
            Return Me.potenzaProgettoField
        End Get
        Set(ByVal value As Double)
            Me.potenzaProgettoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property potenzaProgettoSpecified() As Boolean
        Get
            Return Me.potenzaProgettoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaProgettoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipoTerminale() As Integer
        Get
            Return Me.tipoTerminaleField
        End Get
        Set(ByVal value As Integer)
            Me.tipoTerminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipoRegolazione() As Integer
        Get
            Return Me.tipoRegolazioneField
        End Get
        Set(ByVal value As Integer)
            Me.tipoRegolazioneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property caratteristicaRegolazione() As Integer
        Get
            Return Me.caratteristicaRegolazioneField
        End Get
        Set(ByVal value As Integer)
            Me.caratteristicaRegolazioneField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property caratteristicaRegolazioneSpecified() As Boolean
        Get
            Return Me.caratteristicaRegolazioneFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.caratteristicaRegolazioneFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tempMandataTerminale() As Double
        Get
            Return Me.tempMandataTerminaleField
        End Get
        Set(ByVal value As Double)
            Me.tempMandataTerminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tempMandataTerminaleSpecified() As Boolean
        Get
            Return Me.tempMandataTerminaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tempMandataTerminaleFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property potenzaAusiliaria() As Double
        Get
            Return Me.potenzaAusiliariaField
        End Get
        Set(ByVal value As Double)
            Me.potenzaAusiliariaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property potenzaAusiliariaSpecified() As Boolean
        Get
            Return Me.potenzaAusiliariaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaAusiliariaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property ventilatoreContinuo() As Boolean
        Get
            Return Me.ventilatoreContinuoField
        End Get
        Set(ByVal value As Boolean)
            Me.ventilatoreContinuoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property ventilatoreContinuoSpecified() As Boolean
        Get
            Return Me.ventilatoreContinuoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ventilatoreContinuoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipoVentilatore() As Integer
        Get
            Return Me.tipoVentilatoreField
        End Get
        Set(ByVal value As Integer)
            Me.tipoVentilatoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tipoVentilatoreSpecified() As Boolean
        Get
            Return Me.tipoVentilatoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipoVentilatoreFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipoAusiliario() As Integer
        Get
            Return Me.tipoAusiliarioField
        End Get
        Set(ByVal value As Integer)
            Me.tipoAusiliarioField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tipoAusiliarioSpecified() As Boolean
        Get
            Return Me.tipoAusiliarioFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipoAusiliarioFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_ee_c() As Double
        Get
            Return Me.eta_ee_cField
        End Get
        Set(ByVal value As Double)
            Me.eta_ee_cField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_ee_cSpecified() As Boolean
        Get
            Return Me.eta_ee_cFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_ee_cFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property modalitaVentilatore() As Integer
        Get
            Return Me.modalitaVentilatoreField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaVentilatoreField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modalitaVentilatoreSpecified() As Boolean
        Get
            Return Me.modalitaVentilatoreFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.modalitaVentilatoreFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_CA_da_punto() As Double
        Get
            Return Me.w_CA_da_puntoField
        End Get
        Set(ByVal value As Double)
            Me.w_CA_da_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_CA_da_puntoSpecified() As Boolean
        Get
            Return Me.w_CA_da_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_CA_da_puntoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property v_C_s_des() As Double
        Get
            Return Me.v_C_s_desField
        End Get
        Set(ByVal value As Double)
            Me.v_C_s_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property v_C_s_desSpecified() As Boolean
        Get
            Return Me.v_C_s_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_C_s_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property qc_e_in_i_j() As Double
        Get
            Return Me.qc_e_in_i_jField
        End Get
        Set(ByVal value As Double)
            Me.qc_e_in_i_jField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property qc_e_in_i_jSpecified() As Boolean
        Get
            Return Me.qc_e_in_i_jFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qc_e_in_i_jFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property regolazioneClimatica() As Boolean
        Get
            Return Me.regolazioneClimaticaField
        End Get
        Set(ByVal value As Boolean)
            Me.regolazioneClimaticaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property regolazioneClimaticaSpecified() As Boolean
        Get
            Return Me.regolazioneClimaticaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.regolazioneClimaticaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property valvolaRegolazionePresente() As Boolean
        Get
            Return Me.valvolaRegolazionePresenteField
        End Get
        Set(ByVal value As Boolean)
            Me.valvolaRegolazionePresenteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property valvolaRegolazionePresenteSpecified() As Boolean
        Get
            Return Me.valvolaRegolazionePresenteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.valvolaRegolazionePresenteFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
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
Partial Public Class reteTerziariaType

    Inherits ausiliariElettriciType

    Private terminaleField() As terminaleType

    Private tuboTerziarioField() As tuboTerziarioType

    Private idField As Integer

    Private disposizioneTerminaliField As Integer

    Private disposizioneTerminaliFieldSpecified As Boolean

    <System.Xml.Serialization.XmlElementAttribute("terminale")>
    Public Property terminale() As terminaleType()
        Get
            Return Me.terminaleField
        End Get
        Set(ByVal value As terminaleType())
            Me.terminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("tuboTerziario")>
    Public Property tuboTerziario() As tuboTerziarioType()
        Get
            Return Me.tuboTerziarioField
        End Get
        Set(ByVal value As tuboTerziarioType())
            Me.tuboTerziarioField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property disposizioneTerminali() As Integer
        Get
            Return Me.disposizioneTerminaliField
        End Get
        Set(ByVal value As Integer)
            Me.disposizioneTerminaliField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property disposizioneTerminaliSpecified() As Boolean
        Get
            Return Me.disposizioneTerminaliFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.disposizioneTerminaliFieldSpecified = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
Partial Public Class terminaleType

    Private idField As Integer

    Private trasmittanzaTuboInternoField As Double

    Private trasmittanzaTuboInternoFieldSpecified As Boolean

    Private trasmittanzaTuboEsternoField As Double

    Private trasmittanzaTuboEsternoFieldSpecified As Boolean

    Private potenzaTerminaleField As Double

    Private potenzaTerminaleFieldSpecified As Boolean

    Private rifTerminaleField As Integer

    Private rifTerminaleFieldSpecified As Boolean

    Private tipologiaRegolazioneOnOffField As Integer

    Private tipologiaRegolazioneOnOffFieldSpecified As Boolean

    Private tipologiaRegolazioneModulanteField As Integer

    Private tipologiaRegolazioneModulanteFieldSpecified As Boolean

    Private phi_em_des_iField As Double

    Private phi_em_des_iFieldSpecified As Boolean

    Private theta_em_f_desField As Double

    Private theta_em_f_desFieldSpecified As Boolean

    Private theta_em_r_desField As Double

    Private theta_em_r_desFieldSpecified As Boolean

    Private nField As Double

    Private nFieldSpecified As Boolean

    Private phi_em_nomField As Double

    Private phi_em_nomFieldSpecified As Boolean

    Private delta_theta_em_nomField As Double

    Private delta_theta_em_nomFieldSpecified As Boolean

    Private saltoClimaticoField As Double

    Private saltoClimaticoFieldSpecified As Boolean

    Private mem_punto_desField As Double

    Private mem_punto_desFieldSpecified As Boolean

    Private pendenzaClimaticaField As Double

    Private pendenzaClimaticaFieldSpecified As Boolean

    Private intercettaClimaticaField As Double

    Private intercettaClimaticaFieldSpecified As Boolean

    Private nomeField As String

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set(ByVal value As Integer)
            Me.idField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property trasmittanzaTuboInterno() As Double
        Get
            Return Me.trasmittanzaTuboInternoField
        End Get
        Set(ByVal value As Double)
            Me.trasmittanzaTuboInternoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property trasmittanzaTuboInternoSpecified() As Boolean
        Get
            Return Me.trasmittanzaTuboInternoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.trasmittanzaTuboInternoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property trasmittanzaTuboEsterno() As Double
        Get
            Return Me.trasmittanzaTuboEsternoField
        End Get
        Set(ByVal value As Double)
            Me.trasmittanzaTuboEsternoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property trasmittanzaTuboEsternoSpecified() As Boolean
        Get
            Return Me.trasmittanzaTuboEsternoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.trasmittanzaTuboEsternoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property potenzaTerminale() As Double
        Get
            Return Me.potenzaTerminaleField
        End Get
        Set(ByVal value As Double)
            Me.potenzaTerminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property potenzaTerminaleSpecified() As Boolean
        Get
            Return Me.potenzaTerminaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.potenzaTerminaleFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property rifTerminale() As Integer
        Get
            Return Me.rifTerminaleField
        End Get
        Set(ByVal value As Integer)
            Me.rifTerminaleField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property rifTerminaleSpecified() As Boolean
        Get
            Return Me.rifTerminaleFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.rifTerminaleFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipologiaRegolazioneOnOff() As Integer
        Get
            Return Me.tipologiaRegolazioneOnOffField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaRegolazioneOnOffField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tipologiaRegolazioneOnOffSpecified() As Boolean
        Get
            Return Me.tipologiaRegolazioneOnOffFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipologiaRegolazioneOnOffFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property tipologiaRegolazioneModulante() As Integer
        Get
            Return Me.tipologiaRegolazioneModulanteField
        End Get
        Set(ByVal value As Integer)
            Me.tipologiaRegolazioneModulanteField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property tipologiaRegolazioneModulanteSpecified() As Boolean
        Get
            Return Me.tipologiaRegolazioneModulanteFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.tipologiaRegolazioneModulanteFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_em_des_i() As Double
        Get
            Return Me.phi_em_des_iField
        End Get
        Set(ByVal value As Double)
            Me.phi_em_des_iField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_em_des_iSpecified() As Boolean
        Get
            Return Me.phi_em_des_iFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_em_des_iFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_em_f_des() As Double
        Get
            Return Me.theta_em_f_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_em_f_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_em_f_desSpecified() As Boolean
        Get
            Return Me.theta_em_f_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_em_f_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property theta_em_r_des() As Double
        Get
            Return Me.theta_em_r_desField
        End Get
        Set(ByVal value As Double)
            Me.theta_em_r_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property theta_em_r_desSpecified() As Boolean
        Get
            Return Me.theta_em_r_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.theta_em_r_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property n() As Double
        Get
            Return Me.nField
        End Get
        Set(ByVal value As Double)
            Me.nField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property nSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.nFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_em_nom() As Double
        Get
            Return Me.phi_em_nomField
        End Get
        Set(ByVal value As Double)
            Me.phi_em_nomField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_em_nomSpecified() As Boolean
        Get
            Return Me.phi_em_nomFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_em_nomFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property delta_theta_em_nom() As Double
        Get
            Return Me.delta_theta_em_nomField
        End Get
        Set(ByVal value As Double)
            Me.delta_theta_em_nomField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property delta_theta_em_nomSpecified() As Boolean
        Get
            Return Me.delta_theta_em_nomFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.delta_theta_em_nomFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property saltoClimatico() As Double
        Get
            Return Me.saltoClimaticoField
        End Get
        Set(ByVal value As Double)
            Me.saltoClimaticoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property saltoClimaticoSpecified() As Boolean
        Get
            Return Me.saltoClimaticoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.saltoClimaticoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property mem_punto_des() As Double
        Get
            Return Me.mem_punto_desField
        End Get
        Set(ByVal value As Double)
            Me.mem_punto_desField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property mem_punto_desSpecified() As Boolean
        Get
            Return Me.mem_punto_desFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.mem_punto_desFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property pendenzaClimatica() As Double
        Get
            Return Me.pendenzaClimaticaField
        End Get
        Set(ByVal value As Double)
            Me.pendenzaClimaticaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property pendenzaClimaticaSpecified() As Boolean
        Get
            Return Me.pendenzaClimaticaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.pendenzaClimaticaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property intercettaClimatica() As Double
        Get
            Return Me.intercettaClimaticaField
        End Get
        Set(ByVal value As Double)
            Me.intercettaClimaticaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property intercettaClimaticaSpecified() As Boolean
        Get
            Return Me.intercettaClimaticaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.intercettaClimaticaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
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
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo"), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(tipoTerminaleRafType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(reteTerziariaType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(tipoTerminaleType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(sistemiRafType)), _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(sistemiRiscType))> _
Partial Public Class ausiliariElettriciType

    Private modalitaFunzionamentoPompaField As Integer

    Private modalitaFunzionamentoPompaFieldSpecified As Boolean

    Private wh_puntoField As Double

    Private wh_puntoFieldSpecified As Boolean

    Private wc_puntoField As Double

    Private wc_puntoFieldSpecified As Boolean

    Private phi_idrField As Double

    Private phi_idrFieldSpecified As Boolean

    Private eta_poField As Double

    Private eta_poFieldSpecified As Boolean

    Private h_idrField As Double

    Private h_idrFieldSpecified As Boolean

    Private v_punto_idrField As Double

    Private v_punto_idrFieldSpecified As Boolean

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property modalitaFunzionamentoPompa() As Integer
        Get
            Return Me.modalitaFunzionamentoPompaField
        End Get
        Set(ByVal value As Integer)
            Me.modalitaFunzionamentoPompaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property modalitaFunzionamentoPompaSpecified() As Boolean
        Get
            Return Me.modalitaFunzionamentoPompaFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.modalitaFunzionamentoPompaFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wh_punto() As Double
        Get
            Return Me.wh_puntoField
        End Get
        Set(ByVal value As Double)
            Me.wh_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wh_puntoSpecified() As Boolean
        Get
            Return Me.wh_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.wh_puntoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property wc_punto() As Double
        Get
            Return Me.wc_puntoField
        End Get
        Set(ByVal value As Double)
            Me.wc_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property wc_puntoSpecified() As Boolean
        Get
            Return Me.wc_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.wc_puntoFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property phi_idr() As Double
        Get
            Return Me.phi_idrField
        End Get
        Set(ByVal value As Double)
            Me.phi_idrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property phi_idrSpecified() As Boolean
        Get
            Return Me.phi_idrFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.phi_idrFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property eta_po() As Double
        Get
            Return Me.eta_poField
        End Get
        Set(ByVal value As Double)
            Me.eta_poField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property eta_poSpecified() As Boolean
        Get
            Return Me.eta_poFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.eta_poFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property h_idr() As Double
        Get
            Return Me.h_idrField
        End Get
        Set(ByVal value As Double)
            Me.h_idrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property h_idrSpecified() As Boolean
        Get
            Return Me.h_idrFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.h_idrFieldSpecified = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property v_punto_idr() As Double
        Get
            Return Me.v_punto_idrField
        End Get
        Set(ByVal value As Double)
            Me.v_punto_idrField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property v_punto_idrSpecified() As Boolean
        Get
            Return Me.v_punto_idrFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.v_punto_idrFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
