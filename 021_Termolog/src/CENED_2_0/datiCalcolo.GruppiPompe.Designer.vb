Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CENED_2_0
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class gruppoPompeFreddoType
        Inherits gruppoGeneratoriType
        
        Private datiMensiliField() As gruppoPompeFreddoMensiliType
        
        Private tubiCircuitoGSField As tubiCircuitoGSType
        
        Private pompaFreddoField() As pompaFreddoType
        
        Private tipologiaGeneratoreField As Integer
        
        Private tipoSorgenteFreddaField As Integer
        
        Private tipoSorgenteFreddaFieldSpecified As Boolean
        
        Private tipoPozzoCaldoField As Integer
        
        Private tipoPozzoCaldoFieldSpecified As Boolean
        
        Private modalitaErogazioneField As Integer
        
        Private modalitaErogazioneFieldSpecified As Boolean
        
        Private tempSorgenteFreddaField As Double
        
        Private tempSorgenteFreddaFieldSpecified As Boolean
        
        Private rifAmbienteConfinanteSorgenteField As Integer
        
        Private rifAmbienteConfinanteSorgenteFieldSpecified As Boolean
        
        Private rifZonaSorgenteField As Integer
        
        Private rifZonaSorgenteFieldSpecified As Boolean
        
        Private t_fixField As Boolean
        
        Private t_fixFieldSpecified As Boolean
        
        Private theta_gn_f_desField As Double
        
        Private theta_gn_f_desFieldSpecified As Boolean
        
        Private theta_gn_r_desField As Double
        
        Private theta_gn_r_desFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As gruppoPompeFreddoMensiliType()
            Get
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property
        
        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set
                Me.tubiCircuitoGSField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("pompaFreddo")>  _
        Public Property pompaFreddo() As pompaFreddoType()
            Get
                Return Me.pompaFreddoField
            End Get
            Set
                Me.pompaFreddoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaGeneratore() As Integer
            Get
                Return Me.tipologiaGeneratoreField
            End Get
            Set
                Me.tipologiaGeneratoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoSorgenteFredda() As Integer
            Get
                Return Me.tipoSorgenteFreddaField
            End Get
            Set
                Me.tipoSorgenteFreddaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoSorgenteFreddaSpecified() As Boolean
            Get
                Return Me.tipoSorgenteFreddaFieldSpecified
            End Get
            Set
                Me.tipoSorgenteFreddaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPozzoCaldo() As Integer
            Get
                Return Me.tipoPozzoCaldoField
            End Get
            Set
                Me.tipoPozzoCaldoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPozzoCaldoSpecified() As Boolean
            Get
                Return Me.tipoPozzoCaldoFieldSpecified
            End Get
            Set
                Me.tipoPozzoCaldoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property modalitaErogazione() As Integer
            Get
                Return Me.modalitaErogazioneField
            End Get
            Set
                Me.modalitaErogazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modalitaErogazioneSpecified() As Boolean
            Get
                Return Me.modalitaErogazioneFieldSpecified
            End Get
            Set
                Me.modalitaErogazioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tempSorgenteFredda() As Double
            Get
                Return Me.tempSorgenteFreddaField
            End Get
            Set
                Me.tempSorgenteFreddaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tempSorgenteFreddaSpecified() As Boolean
            Get
                Return Me.tempSorgenteFreddaFieldSpecified
            End Get
            Set
                Me.tempSorgenteFreddaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifAmbienteConfinanteSorgente() As Integer
            Get
                Return Me.rifAmbienteConfinanteSorgenteField
            End Get
            Set
                Me.rifAmbienteConfinanteSorgenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifAmbienteConfinanteSorgenteSpecified() As Boolean
            Get
                Return Me.rifAmbienteConfinanteSorgenteFieldSpecified
            End Get
            Set
                Me.rifAmbienteConfinanteSorgenteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifZonaSorgente() As Integer
            Get
                Return Me.rifZonaSorgenteField
            End Get
            Set
                Me.rifZonaSorgenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifZonaSorgenteSpecified() As Boolean
            Get
                Return Me.rifZonaSorgenteFieldSpecified
            End Get
            Set
                Me.rifZonaSorgenteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property t_fix() As Boolean
            Get
                Return Me.t_fixField
            End Get
            Set
                Me.t_fixField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property t_fixSpecified() As Boolean
            Get
                Return Me.t_fixFieldSpecified
            End Get
            Set
                Me.t_fixFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set
                Me.theta_gn_f_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set
                Me.theta_gn_r_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class gruppoPompeFreddoMensiliType
        
        Private meseField As Integer
        
        Private theta_csField As Double
        
        Private theta_csFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_cs() As Double
            Get
                Return Me.theta_csField
            End Get
            Set
                Me.theta_csField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_csSpecified() As Boolean
            Get
                Return Me.theta_csFieldSpecified
            End Get
            Set
                Me.theta_csFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class gruppoPompeCaloreType
        Inherits gruppoGeneratoriType
        
        Private datiMensiliField() As gruppoPompeCaloreMensiliType
        
        Private tubiCircuitoGSField As tubiCircuitoGSType
        
        Private pompaCaloreField() As pompaCaloreType
        
        Private funzionaInCombinatoField As Integer
        
        Private funzionaInCombinatoFieldSpecified As Boolean
        
        Private tipologiaGeneratoreField As Integer
        
        Private tipoSorgenteFreddaField As Integer
        
        Private tipoSorgenteFreddaFieldSpecified As Boolean
        
        Private tipoPozzoCaldoField As Integer
        
        Private tipoPozzoCaldoFieldSpecified As Boolean
        
        Private modalitaErogazioneField As Integer
        
        Private modalitaErogazioneFieldSpecified As Boolean
        
        Private portataAriaAmbienteField As Double
        
        Private portataAriaAmbienteFieldSpecified As Boolean
        
        Private num_theta_sfField As Integer
        
        Private num_theta_pcField As Integer
        
        Private tipoMacchinaAssorbimentoField As Integer
        
        Private tipoMacchinaAssorbimentoFieldSpecified As Boolean
        
        Private theta_gen_inField As Double
        
        Private theta_gen_inFieldSpecified As Boolean
        
        Private deltaSorgenteFreddaField As Double
        
        Private deltaSorgenteFreddaFieldSpecified As Boolean
        
        Private sistemaRecuperoTermicoField As Boolean
        
        Private sistemaRecuperoTermicoFieldSpecified As Boolean
        
        Private eta_r_eff_hField As Double
        
        Private eta_r_eff_hFieldSpecified As Boolean
        
        Private rifAmbienteField As Integer
        
        Private rifAmbienteFieldSpecified As Boolean
        
        Private rifAmbienteConfinanteSorgenteField As Integer
        
        Private rifAmbienteConfinanteSorgenteFieldSpecified As Boolean
        
        Private rifZonaField As Integer
        
        Private rifZonaFieldSpecified As Boolean
        
        Private rifZonaSorgenteField As Integer
        
        Private rifZonaSorgenteFieldSpecified As Boolean
        
        Private rifQuotaField As Integer
        
        Private rifQuotaFieldSpecified As Boolean
        
        Private theta_gn_f_desField As Double
        
        Private theta_gn_f_desFieldSpecified As Boolean
        
        Private theta_gn_r_desField As Double
        
        Private theta_gn_r_desFieldSpecified As Boolean
        
        Private funzionamentoStagionaleAcsField As Integer
        
        Private funzionamentoStagionaleAcsFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As gruppoPompeCaloreMensiliType()
            Get
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property
        
        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set
                Me.tubiCircuitoGSField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("pompaCalore")>  _
        Public Property pompaCalore() As pompaCaloreType()
            Get
                Return Me.pompaCaloreField
            End Get
            Set
                Me.pompaCaloreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property funzionaInCombinato() As Integer
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set
                Me.funzionaInCombinatoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaGeneratore() As Integer
            Get
                Return Me.tipologiaGeneratoreField
            End Get
            Set
                Me.tipologiaGeneratoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoSorgenteFredda() As Integer
            Get
                Return Me.tipoSorgenteFreddaField
            End Get
            Set
                Me.tipoSorgenteFreddaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoSorgenteFreddaSpecified() As Boolean
            Get
                Return Me.tipoSorgenteFreddaFieldSpecified
            End Get
            Set
                Me.tipoSorgenteFreddaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPozzoCaldo() As Integer
            Get
                Return Me.tipoPozzoCaldoField
            End Get
            Set
                Me.tipoPozzoCaldoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPozzoCaldoSpecified() As Boolean
            Get
                Return Me.tipoPozzoCaldoFieldSpecified
            End Get
            Set
                Me.tipoPozzoCaldoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property modalitaErogazione() As Integer
            Get
                Return Me.modalitaErogazioneField
            End Get
            Set
                Me.modalitaErogazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modalitaErogazioneSpecified() As Boolean
            Get
                Return Me.modalitaErogazioneFieldSpecified
            End Get
            Set
                Me.modalitaErogazioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property portataAriaAmbiente() As Double
            Get
                Return Me.portataAriaAmbienteField
            End Get
            Set
                Me.portataAriaAmbienteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property portataAriaAmbienteSpecified() As Boolean
            Get
                Return Me.portataAriaAmbienteFieldSpecified
            End Get
            Set
                Me.portataAriaAmbienteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property num_theta_sf() As Integer
            Get
                Return Me.num_theta_sfField
            End Get
            Set
                Me.num_theta_sfField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property num_theta_pc() As Integer
            Get
                Return Me.num_theta_pcField
            End Get
            Set
                Me.num_theta_pcField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoMacchinaAssorbimento() As Integer
            Get
                Return Me.tipoMacchinaAssorbimentoField
            End Get
            Set
                Me.tipoMacchinaAssorbimentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoMacchinaAssorbimentoSpecified() As Boolean
            Get
                Return Me.tipoMacchinaAssorbimentoFieldSpecified
            End Get
            Set
                Me.tipoMacchinaAssorbimentoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gen_in() As Double
            Get
                Return Me.theta_gen_inField
            End Get
            Set
                Me.theta_gen_inField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gen_inSpecified() As Boolean
            Get
                Return Me.theta_gen_inFieldSpecified
            End Get
            Set
                Me.theta_gen_inFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property deltaSorgenteFredda() As Double
            Get
                Return Me.deltaSorgenteFreddaField
            End Get
            Set
                Me.deltaSorgenteFreddaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property deltaSorgenteFreddaSpecified() As Boolean
            Get
                Return Me.deltaSorgenteFreddaFieldSpecified
            End Get
            Set
                Me.deltaSorgenteFreddaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property sistemaRecuperoTermico() As Boolean
            Get
                Return Me.sistemaRecuperoTermicoField
            End Get
            Set
                Me.sistemaRecuperoTermicoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property sistemaRecuperoTermicoSpecified() As Boolean
            Get
                Return Me.sistemaRecuperoTermicoFieldSpecified
            End Get
            Set
                Me.sistemaRecuperoTermicoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_r_eff_h() As Double
            Get
                Return Me.eta_r_eff_hField
            End Get
            Set
                Me.eta_r_eff_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_r_eff_hSpecified() As Boolean
            Get
                Return Me.eta_r_eff_hFieldSpecified
            End Get
            Set
                Me.eta_r_eff_hFieldSpecified = value
            End Set
        End Property
        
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
        Public Property rifAmbienteConfinanteSorgente() As Integer
            Get
                Return Me.rifAmbienteConfinanteSorgenteField
            End Get
            Set
                Me.rifAmbienteConfinanteSorgenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifAmbienteConfinanteSorgenteSpecified() As Boolean
            Get
                Return Me.rifAmbienteConfinanteSorgenteFieldSpecified
            End Get
            Set
                Me.rifAmbienteConfinanteSorgenteFieldSpecified = value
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
        Public Property rifZonaSorgente() As Integer
            Get
                Return Me.rifZonaSorgenteField
            End Get
            Set
                Me.rifZonaSorgenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifZonaSorgenteSpecified() As Boolean
            Get
                Return Me.rifZonaSorgenteFieldSpecified
            End Get
            Set
                Me.rifZonaSorgenteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifQuota() As Integer
            Get
                Return Me.rifQuotaField
            End Get
            Set
                Me.rifQuotaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifQuotaSpecified() As Boolean
            Get
                Return Me.rifQuotaFieldSpecified
            End Get
            Set
                Me.rifQuotaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set
                Me.theta_gn_f_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set
                Me.theta_gn_r_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class gruppoPompeCaloreMensiliType
        
        Private meseField As Integer
        
        Private theta_csField As Double
        
        Private theta_csFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_cs() As Double
            Get
                Return Me.theta_csField
            End Get
            Set
                Me.theta_csField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_csSpecified() As Boolean
            Get
                Return Me.theta_csFieldSpecified
            End Get
            Set
                Me.theta_csFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class gruppoGeneratoriCaldaiePerditeType
        Inherits gruppoGeneratoriType
        
        Private tubiCircuitoGSField As tubiCircuitoGSType
        
        Private generatoreCaldaiePerditeField() As generatoreCaldaiePerditeType
        
        Private funzionaInCombinatoField As Integer
        
        Private funzionaInCombinatoFieldSpecified As Boolean
        
        Private tipologiaGeneratoreField As Integer
        
        Private tipologiaGeneratoreFieldSpecified As Boolean
        
        Private ubicazioneGeneratoreField As Integer
        
        Private ubicazioneGeneratoreFieldSpecified As Boolean
        
        Private annoCostruzioneField As Integer
        
        Private annoCostruzioneFieldSpecified As Boolean
        
        Private theta_gn_f_desField As Double
        
        Private theta_gn_f_desFieldSpecified As Boolean
        
        Private theta_gn_r_desField As Double
        
        Private theta_gn_r_desFieldSpecified As Boolean
        
        Private tipologiaBruciatoreField As Integer
        
        Private tipologiaBruciatoreFieldSpecified As Boolean
        
        Private chiusuraAriaComburenteField As Boolean
        
        Private chiusuraAriaComburenteFieldSpecified As Boolean
        
        Private altezzaCaminoField As Integer
        
        Private altezzaCaminoFieldSpecified As Boolean
        
        Private modalitaCircolazioneField As Integer
        
        Private modalitaCircolazioneFieldSpecified As Boolean
        
        Private materialeMantelloField As Integer
        
        Private materialeMantelloFieldSpecified As Boolean
        
        Private riscaldatorePresenteField As Boolean
        
        Private riscaldatorePresenteFieldSpecified As Boolean
        
        Private rifZonaField As Integer
        
        Private rifZonaFieldSpecified As Boolean
        
        Private funzionamentoStagionaleAcsField As Integer
        
        Private funzionamentoStagionaleAcsFieldSpecified As Boolean
        
        Public Property tubiCircuitoGS() As tubiCircuitoGSType
            Get
                Return Me.tubiCircuitoGSField
            End Get
            Set
                Me.tubiCircuitoGSField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("generatoreCaldaiePerdite")>  _
        Public Property generatoreCaldaiePerdite() As generatoreCaldaiePerditeType()
            Get
                Return Me.generatoreCaldaiePerditeField
            End Get
            Set
                Me.generatoreCaldaiePerditeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property funzionaInCombinato() As Integer
            Get
                Return Me.funzionaInCombinatoField
            End Get
            Set
                Me.funzionaInCombinatoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property funzionaInCombinatoSpecified() As Boolean
            Get
                Return Me.funzionaInCombinatoFieldSpecified
            End Get
            Set
                Me.funzionaInCombinatoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaGeneratore() As Integer
            Get
                Return Me.tipologiaGeneratoreField
            End Get
            Set
                Me.tipologiaGeneratoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipologiaGeneratoreSpecified() As Boolean
            Get
                Return Me.tipologiaGeneratoreFieldSpecified
            End Get
            Set
                Me.tipologiaGeneratoreFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ubicazioneGeneratore() As Integer
            Get
                Return Me.ubicazioneGeneratoreField
            End Get
            Set
                Me.ubicazioneGeneratoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ubicazioneGeneratoreSpecified() As Boolean
            Get
                Return Me.ubicazioneGeneratoreFieldSpecified
            End Get
            Set
                Me.ubicazioneGeneratoreFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property annoCostruzione() As Integer
            Get
                Return Me.annoCostruzioneField
            End Get
            Set
                Me.annoCostruzioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property annoCostruzioneSpecified() As Boolean
            Get
                Return Me.annoCostruzioneFieldSpecified
            End Get
            Set
                Me.annoCostruzioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_f_des() As Double
            Get
                Return Me.theta_gn_f_desField
            End Get
            Set
                Me.theta_gn_f_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_f_desSpecified() As Boolean
            Get
                Return Me.theta_gn_f_desFieldSpecified
            End Get
            Set
                Me.theta_gn_f_desFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property theta_gn_r_des() As Double
            Get
                Return Me.theta_gn_r_desField
            End Get
            Set
                Me.theta_gn_r_desField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_gn_r_desSpecified() As Boolean
            Get
                Return Me.theta_gn_r_desFieldSpecified
            End Get
            Set
                Me.theta_gn_r_desFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipologiaBruciatore() As Integer
            Get
                Return Me.tipologiaBruciatoreField
            End Get
            Set
                Me.tipologiaBruciatoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipologiaBruciatoreSpecified() As Boolean
            Get
                Return Me.tipologiaBruciatoreFieldSpecified
            End Get
            Set
                Me.tipologiaBruciatoreFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property chiusuraAriaComburente() As Boolean
            Get
                Return Me.chiusuraAriaComburenteField
            End Get
            Set
                Me.chiusuraAriaComburenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property chiusuraAriaComburenteSpecified() As Boolean
            Get
                Return Me.chiusuraAriaComburenteFieldSpecified
            End Get
            Set
                Me.chiusuraAriaComburenteFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property altezzaCamino() As Integer
            Get
                Return Me.altezzaCaminoField
            End Get
            Set
                Me.altezzaCaminoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property altezzaCaminoSpecified() As Boolean
            Get
                Return Me.altezzaCaminoFieldSpecified
            End Get
            Set
                Me.altezzaCaminoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property modalitaCircolazione() As Integer
            Get
                Return Me.modalitaCircolazioneField
            End Get
            Set
                Me.modalitaCircolazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modalitaCircolazioneSpecified() As Boolean
            Get
                Return Me.modalitaCircolazioneFieldSpecified
            End Get
            Set
                Me.modalitaCircolazioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property materialeMantello() As Integer
            Get
                Return Me.materialeMantelloField
            End Get
            Set
                Me.materialeMantelloField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property materialeMantelloSpecified() As Boolean
            Get
                Return Me.materialeMantelloFieldSpecified
            End Get
            Set
                Me.materialeMantelloFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property riscaldatorePresente() As Boolean
            Get
                Return Me.riscaldatorePresenteField
            End Get
            Set
                Me.riscaldatorePresenteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property riscaldatorePresenteSpecified() As Boolean
            Get
                Return Me.riscaldatorePresenteFieldSpecified
            End Get
            Set
                Me.riscaldatorePresenteFieldSpecified = value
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
        Public Property funzionamentoStagionaleAcs() As Integer
            Get
                Return Me.funzionamentoStagionaleAcsField
            End Get
            Set
                Me.funzionamentoStagionaleAcsField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property funzionamentoStagionaleAcsSpecified() As Boolean
            Get
                Return Me.funzionamentoStagionaleAcsFieldSpecified
            End Get
            Set
                Me.funzionamentoStagionaleAcsFieldSpecified = value
            End Set
        End Property
    End Class
End Namespace
