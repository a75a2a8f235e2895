Option Strict Off
Option Explicit On


Namespace CENED_2_0
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class terminaliInputType
    
    Private tipoTerminaleField As Integer
    
    Private tipoGrandezzaNotaField As Integer
    
    Private nField As Double
    
    Private nFieldSpecified As Boolean
    
    Private phi_em_nomField As Double
    
    Private delta_theta_em_nomField As Double
    
    Private theta_em_f_desField As Double
    
    Private theta_em_r_desField As Double
    
    Private theta_em_r_desFieldSpecified As Boolean
    
    Private phi_em_des_utenteField As Double
    
    Private phi_em_des_utenteFieldSpecified As Boolean
    
    Private mem_puntoField As Double
    
    Private mem_puntoFieldSpecified As Boolean
    
    Private duField As Integer
    
    Private terminaleRafField As Boolean
    
    Private nomeField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoTerminale() As Integer
        Get
            Return Me.tipoTerminaleField
        End Get
        Set
            Me.tipoTerminaleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoGrandezzaNota() As Integer
        Get
            Return Me.tipoGrandezzaNotaField
        End Get
        Set
            Me.tipoGrandezzaNotaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property n() As Double
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property nSpecified() As Boolean
        Get
            Return Me.nFieldSpecified
        End Get
        Set
            Me.nFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_em_nom() As Double
        Get
            Return Me.phi_em_nomField
        End Get
        Set
            Me.phi_em_nomField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_theta_em_nom() As Double
        Get
            Return Me.delta_theta_em_nomField
        End Get
        Set
            Me.delta_theta_em_nomField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_em_f_des() As Double
        Get
            Return Me.theta_em_f_desField
        End Get
        Set
            Me.theta_em_f_desField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_em_r_des() As Double
        Get
            Return Me.theta_em_r_desField
        End Get
        Set
            Me.theta_em_r_desField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property theta_em_r_desSpecified() As Boolean
        Get
            Return Me.theta_em_r_desFieldSpecified
        End Get
        Set
            Me.theta_em_r_desFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_em_des_utente() As Double
        Get
            Return Me.phi_em_des_utenteField
        End Get
        Set
            Me.phi_em_des_utenteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property phi_em_des_utenteSpecified() As Boolean
        Get
            Return Me.phi_em_des_utenteFieldSpecified
        End Get
        Set
            Me.phi_em_des_utenteFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mem_punto() As Double
        Get
            Return Me.mem_puntoField
        End Get
        Set
            Me.mem_puntoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property mem_puntoSpecified() As Boolean
        Get
            Return Me.mem_puntoFieldSpecified
        End Get
        Set
            Me.mem_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property du() As Integer
        Get
            Return Me.duField
        End Get
        Set
            Me.duField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property terminaleRaf() As Boolean
        Get
            Return Me.terminaleRafField
        End Get
        Set
            Me.terminaleRafField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class terminaliOutputType
    
    Private phi_em_desField As Double
    
    Private theta_em_r_calcField As Double
    
    Private nField As Double
    
    Private mem_punto_calcField As Double
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property phi_em_des() As Double
        Get
            Return Me.phi_em_desField
        End Get
        Set
            Me.phi_em_desField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property theta_em_r_calc() As Double
        Get
            Return Me.theta_em_r_calcField
        End Get
        Set
            Me.theta_em_r_calcField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property n() As Double
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property mem_punto_calc() As Double
        Get
            Return Me.mem_punto_calcField
        End Get
        Set
            Me.mem_punto_calcField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class tubiInputType
    
    Private datiStratoField() As tubiStratoInputType
    
    Private trasmittanzaLineicaField As Integer
    
    Private presenzaIsolamentoField As Integer
    
    Private ambienteTransitoField As Integer
    
    Private interruzionePerStaffaggiField As Boolean
    
    Private interruzionePerStaffaggiFieldSpecified As Boolean
    
    Private interruzionePerPompeField As Boolean
    
    Private interruzionePerPompeFieldSpecified As Boolean
    
    Private interruzionePerValvoleField As Boolean
    
    Private interruzionePerValvoleFieldSpecified As Boolean
    
    Private interruzionePerFlangeBocchettoniField As Boolean
    
    Private interruzionePerFlangeBocchettoniFieldSpecified As Boolean
    
    Private dField As Double
    
    Private rifMaterialiMurField As Integer
    
    Private rifMaterialiMurFieldSpecified As Boolean
    
    Private lambda_gField As Double
    
    Private lambda_gFieldSpecified As Boolean
    
    Private rifMaterialiTerField As Integer
    
    Private rifMaterialiTerFieldSpecified As Boolean
    
    Private lambda_tField As Double
    
    Private lambda_tFieldSpecified As Boolean
    
    Private tipologiaTerrenoField As Integer
    
    Private tipologiaTerrenoFieldSpecified As Boolean
    
    Private tubazioniAccoppiateField As Boolean
    
    Private tubazioniAccoppiateFieldSpecified As Boolean
    
    Private zField As Double
    
    Private zFieldSpecified As Boolean
    
    Private eField As Double
    
    Private eFieldSpecified As Boolean
    
    Private tubazioniInMuraturaField As Integer
    
    Private tubazioniInMuraturaFieldSpecified As Boolean
    
    Private nomeField As String
    
    <System.Xml.Serialization.XmlElementAttribute("datiStrato")> _
    Public Property datiStrato() As tubiStratoInputType()
        Get
            Return Me.datiStratoField
        End Get
        Set
            Me.datiStratoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property trasmittanzaLineica() As Integer
        Get
            Return Me.trasmittanzaLineicaField
        End Get
        Set
            Me.trasmittanzaLineicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property presenzaIsolamento() As Integer
        Get
            Return Me.presenzaIsolamentoField
        End Get
        Set
            Me.presenzaIsolamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ambienteTransito() As Integer
        Get
            Return Me.ambienteTransitoField
        End Get
        Set
            Me.ambienteTransitoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property interruzionePerStaffaggi() As Boolean
        Get
            Return Me.interruzionePerStaffaggiField
        End Get
        Set
            Me.interruzionePerStaffaggiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property interruzionePerStaffaggiSpecified() As Boolean
        Get
            Return Me.interruzionePerStaffaggiFieldSpecified
        End Get
        Set
            Me.interruzionePerStaffaggiFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property interruzionePerPompe() As Boolean
        Get
            Return Me.interruzionePerPompeField
        End Get
        Set
            Me.interruzionePerPompeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property interruzionePerPompeSpecified() As Boolean
        Get
            Return Me.interruzionePerPompeFieldSpecified
        End Get
        Set
            Me.interruzionePerPompeFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property interruzionePerValvole() As Boolean
        Get
            Return Me.interruzionePerValvoleField
        End Get
        Set
            Me.interruzionePerValvoleField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property interruzionePerValvoleSpecified() As Boolean
        Get
            Return Me.interruzionePerValvoleFieldSpecified
        End Get
        Set
            Me.interruzionePerValvoleFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property interruzionePerFlangeBocchettoni() As Boolean
        Get
            Return Me.interruzionePerFlangeBocchettoniField
        End Get
        Set
            Me.interruzionePerFlangeBocchettoniField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property interruzionePerFlangeBocchettoniSpecified() As Boolean
        Get
            Return Me.interruzionePerFlangeBocchettoniFieldSpecified
        End Get
        Set
            Me.interruzionePerFlangeBocchettoniFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property d() As Double
        Get
            Return Me.dField
        End Get
        Set
            Me.dField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifMaterialiMur() As Integer
        Get
            Return Me.rifMaterialiMurField
        End Get
        Set
            Me.rifMaterialiMurField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifMaterialiMurSpecified() As Boolean
        Get
            Return Me.rifMaterialiMurFieldSpecified
        End Get
        Set
            Me.rifMaterialiMurFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lambda_g() As Double
        Get
            Return Me.lambda_gField
        End Get
        Set
            Me.lambda_gField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lambda_gSpecified() As Boolean
        Get
            Return Me.lambda_gFieldSpecified
        End Get
        Set
            Me.lambda_gFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifMaterialiTer() As Integer
        Get
            Return Me.rifMaterialiTerField
        End Get
        Set
            Me.rifMaterialiTerField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifMaterialiTerSpecified() As Boolean
        Get
            Return Me.rifMaterialiTerFieldSpecified
        End Get
        Set
            Me.rifMaterialiTerFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lambda_t() As Double
        Get
            Return Me.lambda_tField
        End Get
        Set
            Me.lambda_tField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lambda_tSpecified() As Boolean
        Get
            Return Me.lambda_tFieldSpecified
        End Get
        Set
            Me.lambda_tFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipologiaTerreno() As Integer
        Get
            Return Me.tipologiaTerrenoField
        End Get
        Set
            Me.tipologiaTerrenoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipologiaTerrenoSpecified() As Boolean
        Get
            Return Me.tipologiaTerrenoFieldSpecified
        End Get
        Set
            Me.tipologiaTerrenoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tubazioniAccoppiate() As Boolean
        Get
            Return Me.tubazioniAccoppiateField
        End Get
        Set
            Me.tubazioniAccoppiateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tubazioniAccoppiateSpecified() As Boolean
        Get
            Return Me.tubazioniAccoppiateFieldSpecified
        End Get
        Set
            Me.tubazioniAccoppiateFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property z() As Double
        Get
            Return Me.zField
        End Get
        Set
            Me.zField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property zSpecified() As Boolean
        Get
            Return Me.zFieldSpecified
        End Get
        Set
            Me.zFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property e() As Double
        Get
            Return Me.eField
        End Get
        Set
            Me.eField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property eSpecified() As Boolean
        Get
            Return Me.eFieldSpecified
        End Get
        Set
            Me.eFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tubazioniInMuratura() As Integer
        Get
            Return Me.tubazioniInMuraturaField
        End Get
        Set
            Me.tubazioniInMuraturaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tubazioniInMuraturaSpecified() As Boolean
        Get
            Return Me.tubazioniInMuraturaFieldSpecified
        End Get
        Set
            Me.tubazioniInMuraturaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class tubiStratoInputType
    
    Private posStratoField As Integer
    
    Private rifMaterialiIsoField As Integer
    
    Private rifMaterialiIsoFieldSpecified As Boolean
    
    Private d_iField As Double
    
    Private d_iFieldSpecified As Boolean
    
    Private lambda_iField As Double
    
    Private lambda_iFieldSpecified As Boolean
    
    Private tipoIsolanteField As Integer
    
    Private tipoIsolanteFieldSpecified As Boolean
    
    Private nomeField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property posStrato() As Integer
        Get
            Return Me.posStratoField
        End Get
        Set
            Me.posStratoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property rifMaterialiIso() As Integer
        Get
            Return Me.rifMaterialiIsoField
        End Get
        Set
            Me.rifMaterialiIsoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property rifMaterialiIsoSpecified() As Boolean
        Get
            Return Me.rifMaterialiIsoFieldSpecified
        End Get
        Set
            Me.rifMaterialiIsoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property d_i() As Double
        Get
            Return Me.d_iField
        End Get
        Set
            Me.d_iField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property d_iSpecified() As Boolean
        Get
            Return Me.d_iFieldSpecified
        End Get
        Set
            Me.d_iFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property lambda_i() As Double
        Get
            Return Me.lambda_iField
        End Get
        Set
            Me.lambda_iField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property lambda_iSpecified() As Boolean
        Get
            Return Me.lambda_iFieldSpecified
        End Get
        Set
            Me.lambda_iFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipoIsolante() As Integer
        Get
            Return Me.tipoIsolanteField
        End Get
        Set
            Me.tipoIsolanteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoIsolanteSpecified() As Boolean
        Get
            Return Me.tipoIsolanteFieldSpecified
        End Get
        Set
            Me.tipoIsolanteFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class tubiOutputType
    
    Private delta_lField As Double
    
    Private psiField As Double
    
    Private valutazioneTrasmittanzaPerTemperaturaField As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property delta_l() As Double
        Get
            Return Me.delta_lField
        End Get
        Set
            Me.delta_lField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property psi() As Double
        Get
            Return Me.psiField
        End Get
        Set
            Me.psiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property valutazioneTrasmittanzaPerTemperatura() As Boolean
        Get
            Return Me.valutazioneTrasmittanzaPerTemperaturaField
        End Get
        Set
            Me.valutazioneTrasmittanzaPerTemperaturaField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class datiAnagraficiType
    
    Private certificatoreField As certificatoreType
    
    Private motivazioniField As motivazioniType
    
    Private amministratoreField As amministratoreType
    
    Private noteInvolucroField As String
    
    Private noteImpiantoField As String
    
    Private noteFerField As String
    
    Private noteApeField As String
    
    Private proprietaPubblicaField As Boolean
    
    Private usoPubblicoField As Boolean
    
    Private targaturaImpiantoField As Boolean
    
    Private targaturaImpiantoFieldSpecified As Boolean
    
    Private codiceImpiantoField As String
    
    Public Property certificatore() As certificatoreType
        Get
            Return Me.certificatoreField
        End Get
        Set
            Me.certificatoreField = value
        End Set
    End Property
    
    Public Property motivazioni() As motivazioniType
        Get
            Return Me.motivazioniField
        End Get
        Set
            Me.motivazioniField = value
        End Set
    End Property
    
    Public Property amministratore() As amministratoreType
        Get
            Return Me.amministratoreField
        End Get
        Set
            Me.amministratoreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property noteInvolucro() As String
        Get
            Return Me.noteInvolucroField
        End Get
        Set
            Me.noteInvolucroField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property noteImpianto() As String
        Get
            Return Me.noteImpiantoField
        End Get
        Set
            Me.noteImpiantoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property noteFer() As String
        Get
            Return Me.noteFerField
        End Get
        Set
            Me.noteFerField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property noteApe() As String
        Get
            Return Me.noteApeField
        End Get
        Set
            Me.noteApeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property proprietaPubblica() As Boolean
        Get
            Return Me.proprietaPubblicaField
        End Get
        Set
            Me.proprietaPubblicaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property usoPubblico() As Boolean
        Get
            Return Me.usoPubblicoField
        End Get
        Set
            Me.usoPubblicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property targaturaImpianto() As Boolean
        Get
            Return Me.targaturaImpiantoField
        End Get
        Set
            Me.targaturaImpiantoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property targaturaImpiantoSpecified() As Boolean
        Get
            Return Me.targaturaImpiantoFieldSpecified
        End Get
        Set
            Me.targaturaImpiantoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property codiceImpianto() As String
        Get
            Return Me.codiceImpiantoField
        End Get
        Set
            Me.codiceImpiantoField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class certificatoreType
    Inherits soggettoCampiDescrittiviType
    
    Private codiceCertificatoreField As Integer
    
    Private emailField As String
    
    Private titoloField As Integer
    
    Private titoloFieldSpecified As Boolean
    
    Private alboField As Integer
    
    Private alboFieldSpecified As Boolean
    
    Private codiceField As String
    
    Private dichiarazioneIndipendenzaField As String
    
    Private informazioniAggiuntiveField As String
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property codiceCertificatore() As Integer
        Get
            Return Me.codiceCertificatoreField
        End Get
        Set
            Me.codiceCertificatoreField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property email() As String
        Get
            Return Me.emailField
        End Get
        Set
            Me.emailField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property titolo() As Integer
        Get
            Return Me.titoloField
        End Get
        Set
            Me.titoloField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property titoloSpecified() As Boolean
        Get
            Return Me.titoloFieldSpecified
        End Get
        Set
            Me.titoloFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property albo() As Integer
        Get
            Return Me.alboField
        End Get
        Set
            Me.alboField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property alboSpecified() As Boolean
        Get
            Return Me.alboFieldSpecified
        End Get
        Set
            Me.alboFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property codice() As String
        Get
            Return Me.codiceField
        End Get
        Set
            Me.codiceField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property dichiarazioneIndipendenza() As String
        Get
            Return Me.dichiarazioneIndipendenzaField
        End Get
        Set
            Me.dichiarazioneIndipendenzaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property informazioniAggiuntive() As String
        Get
            Return Me.informazioniAggiuntiveField
        End Get
        Set
            Me.informazioniAggiuntiveField = value
        End Set
    End Property
End Class

<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(responsabileType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(amministratoreType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(proprietarioType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(certificatoreType))>  _
Public Class soggettoCampiDescrittiviType
    
    Private tipoField As Integer
    
    Private tipoFieldSpecified As Boolean
    
    Private nomeField As String
    
    Private cognomeField As String
    
    Private cfField As String
    
    Private ragioneSocialeField As String
    
    Private pIvaField As String
    
    Private indirizzoField As String
    
    Private civicoField As String
    
    Private statoField As String
    
    Private provinciaField As String
    
    Private comuneField As String
    
    Private capField As String
    
    Private telefonoField As String
    
    Private idArchivioField As Integer
    
    Private idArchivioFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property tipo() As Integer
        Get
            Return Me.tipoField
        End Get
        Set
            Me.tipoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property tipoSpecified() As Boolean
        Get
            Return Me.tipoFieldSpecified
        End Get
        Set
            Me.tipoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property nome() As String
        Get
            Return Me.nomeField
        End Get
        Set
            Me.nomeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property cognome() As String
        Get
            Return Me.cognomeField
        End Get
        Set
            Me.cognomeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property cf() As String
        Get
            Return Me.cfField
        End Get
        Set
            Me.cfField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ragioneSociale() As String
        Get
            Return Me.ragioneSocialeField
        End Get
        Set
            Me.ragioneSocialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property pIva() As String
        Get
            Return Me.pIvaField
        End Get
        Set
            Me.pIvaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property indirizzo() As String
        Get
            Return Me.indirizzoField
        End Get
        Set
            Me.indirizzoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property civico() As String
        Get
            Return Me.civicoField
        End Get
        Set
            Me.civicoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property stato() As String
        Get
            Return Me.statoField
        End Get
        Set
            Me.statoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property provincia() As String
        Get
            Return Me.provinciaField
        End Get
        Set
            Me.provinciaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property comune() As String
        Get
            Return Me.comuneField
        End Get
        Set
            Me.comuneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property cap() As String
        Get
            Return Me.capField
        End Get
        Set
            Me.capField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property telefono() As String
        Get
            Return Me.telefonoField
        End Get
        Set
            Me.telefonoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property idArchivio() As Integer
        Get
            Return Me.idArchivioField
        End Get
        Set
            Me.idArchivioField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property idArchivioSpecified() As Boolean
        Get
            Return Me.idArchivioFieldSpecified
        End Get
        Set
            Me.idArchivioFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
