Namespace CENED_2_0

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class sistemiTraspType

        Private datiMensiliField() As sistemiTraspMensiliType

        Private idField As Integer

        Private tipoSistemaTraspField As Integer

        Private tipoEdificioField As Integer

        Private tipoEdificioFieldSpecified As Boolean

        Private n_stopField As Integer

        Private n_stopFieldSpecified As Boolean

        Private hField As Double

        Private hFieldSpecified As Boolean

        Private c_dField As Integer

        Private c_dFieldSpecified As Boolean

        Private portataField As Double

        Private portataFieldSpecified As Boolean

        Private tipoAscensoreField As Integer

        Private tipoAscensoreFieldSpecified As Boolean

        Private tipoMontascaleField As Integer

        Private tipoMontascaleFieldSpecified As Boolean

        Private presenzaMassaField As Boolean

        Private presenzaMassaFieldSpecified As Boolean

        Private kField As Double

        Private kFieldSpecified As Boolean

        Private presenzaArganoField As Integer

        Private presenzaArganoFieldSpecified As Boolean

        Private presenzaInverterField As Boolean

        Private presenzaInverterFieldSpecified As Boolean

        Private energiaComandoField As Double

        Private energiaComandoFieldSpecified As Boolean

        Private quadroComandoField As Integer

        Private quadroComandoFieldSpecified As Boolean

        Private energiaInverterField As Double

        Private energiaInverterFieldSpecified As Boolean

        Private energiaIlluminazioneField As Double

        Private energiaIlluminazioneFieldSpecified As Boolean

        Private tipoIlluminazioneField As Integer

        Private tipoIlluminazioneFieldSpecified As Boolean

        Private spegnimentoIlluminazioneField As Boolean

        Private spegnimentoIlluminazioneFieldSpecified As Boolean

        Private energiaAltriField As Double

        Private energiaAltriFieldSpecified As Boolean

        Private n_ascensoriField As Integer

        Private n_ascensoriFieldSpecified As Boolean

        Private w_iField As Double

        Private manovraCollettivaField As Boolean

        Private manovraCollettivaFieldSpecified As Boolean

        Private tipoFunzionamentoField As Integer

        Private tipoFunzionamentoFieldSpecified As Boolean

        Private nPasseggeriField As Integer

        Private nPasseggeriFieldSpecified As Boolean

        Private dislivelloField As Double

        Private dislivelloFieldSpecified As Boolean

        Private alfaField As Double

        Private alfaFieldSpecified As Boolean

        Private lunghezzaField As Double

        Private lunghezzaFieldSpecified As Boolean

        Private velocitaStandardField As Boolean

        Private velocitaStandardFieldSpecified As Boolean

        Private w_cscField As Double

        Private w_cscFieldSpecified As Boolean

        Private t_attesaField As Double

        Private t_attesaFieldSpecified As Boolean

        Private t_autoField As Double

        Private t_autoFieldSpecified As Boolean

        Private t_bvField As Double

        Private t_bvFieldSpecified As Boolean

        Private t_avField As Double

        Private t_avFieldSpecified As Boolean

        Private nomeField As String

        <System.Xml.Serialization.XmlElementAttribute("datiMensili")> _
        Public Property datiMensili() As sistemiTraspMensiliType()
            Get
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoSistemaTrasp() As Integer
            Get
                Return Me.tipoSistemaTraspField
            End Get
            Set
                Me.tipoSistemaTraspField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoEdificio() As Integer
            Get
                Return Me.tipoEdificioField
            End Get
            Set
                Me.tipoEdificioField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoEdificioSpecified() As Boolean
            Get
                Return Me.tipoEdificioFieldSpecified
            End Get
            Set
                Me.tipoEdificioFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property n_stop() As Integer
            Get
                Return Me.n_stopField
            End Get
            Set
                Me.n_stopField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property n_stopSpecified() As Boolean
            Get
                Return Me.n_stopFieldSpecified
            End Get
            Set
                Me.n_stopFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property h() As Double
            Get
                Return Me.hField
            End Get
            Set
                Me.hField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property hSpecified() As Boolean
            Get
                Return Me.hFieldSpecified
            End Get
            Set
                Me.hFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property c_d() As Integer
            Get
                Return Me.c_dField
            End Get
            Set
                Me.c_dField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property c_dSpecified() As Boolean
            Get
                Return Me.c_dFieldSpecified
            End Get
            Set
                Me.c_dFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property portata() As Double
            Get
                Return Me.portataField
            End Get
            Set
                Me.portataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property portataSpecified() As Boolean
            Get
                Return Me.portataFieldSpecified
            End Get
            Set
                Me.portataFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoAscensore() As Integer
            Get
                Return Me.tipoAscensoreField
            End Get
            Set
                Me.tipoAscensoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoAscensoreSpecified() As Boolean
            Get
                Return Me.tipoAscensoreFieldSpecified
            End Get
            Set
                Me.tipoAscensoreFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoMontascale() As Integer
            Get
                Return Me.tipoMontascaleField
            End Get
            Set
                Me.tipoMontascaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoMontascaleSpecified() As Boolean
            Get
                Return Me.tipoMontascaleFieldSpecified
            End Get
            Set
                Me.tipoMontascaleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property presenzaMassa() As Boolean
            Get
                Return Me.presenzaMassaField
            End Get
            Set
                Me.presenzaMassaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property presenzaMassaSpecified() As Boolean
            Get
                Return Me.presenzaMassaFieldSpecified
            End Get
            Set
                Me.presenzaMassaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property k() As Double
            Get
                Return Me.kField
            End Get
            Set
                Me.kField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property kSpecified() As Boolean
            Get
                Return Me.kFieldSpecified
            End Get
            Set
                Me.kFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property presenzaArgano() As Integer
            Get
                Return Me.presenzaArganoField
            End Get
            Set
                Me.presenzaArganoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property presenzaArganoSpecified() As Boolean
            Get
                Return Me.presenzaArganoFieldSpecified
            End Get
            Set
                Me.presenzaArganoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property presenzaInverter() As Boolean
            Get
                Return Me.presenzaInverterField
            End Get
            Set
                Me.presenzaInverterField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property presenzaInverterSpecified() As Boolean
            Get
                Return Me.presenzaInverterFieldSpecified
            End Get
            Set
                Me.presenzaInverterFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property energiaComando() As Double
            Get
                Return Me.energiaComandoField
            End Get
            Set
                Me.energiaComandoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property energiaComandoSpecified() As Boolean
            Get
                Return Me.energiaComandoFieldSpecified
            End Get
            Set
                Me.energiaComandoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property quadroComando() As Integer
            Get
                Return Me.quadroComandoField
            End Get
            Set
                Me.quadroComandoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property quadroComandoSpecified() As Boolean
            Get
                Return Me.quadroComandoFieldSpecified
            End Get
            Set
                Me.quadroComandoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property energiaInverter() As Double
            Get
                Return Me.energiaInverterField
            End Get
            Set
                Me.energiaInverterField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property energiaInverterSpecified() As Boolean
            Get
                Return Me.energiaInverterFieldSpecified
            End Get
            Set
                Me.energiaInverterFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property energiaIlluminazione() As Double
            Get
                Return Me.energiaIlluminazioneField
            End Get
            Set
                Me.energiaIlluminazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property energiaIlluminazioneSpecified() As Boolean
            Get
                Return Me.energiaIlluminazioneFieldSpecified
            End Get
            Set
                Me.energiaIlluminazioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoIlluminazione() As Integer
            Get
                Return Me.tipoIlluminazioneField
            End Get
            Set
                Me.tipoIlluminazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoIlluminazioneSpecified() As Boolean
            Get
                Return Me.tipoIlluminazioneFieldSpecified
            End Get
            Set
                Me.tipoIlluminazioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property spegnimentoIlluminazione() As Boolean
            Get
                Return Me.spegnimentoIlluminazioneField
            End Get
            Set
                Me.spegnimentoIlluminazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property spegnimentoIlluminazioneSpecified() As Boolean
            Get
                Return Me.spegnimentoIlluminazioneFieldSpecified
            End Get
            Set
                Me.spegnimentoIlluminazioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property energiaAltri() As Double
            Get
                Return Me.energiaAltriField
            End Get
            Set
                Me.energiaAltriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property energiaAltriSpecified() As Boolean
            Get
                Return Me.energiaAltriFieldSpecified
            End Get
            Set
                Me.energiaAltriFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property n_ascensori() As Integer
            Get
                Return Me.n_ascensoriField
            End Get
            Set
                Me.n_ascensoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property n_ascensoriSpecified() As Boolean
            Get
                Return Me.n_ascensoriFieldSpecified
            End Get
            Set
                Me.n_ascensoriFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property w_i() As Double
            Get
                Return Me.w_iField
            End Get
            Set
                Me.w_iField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property manovraCollettiva() As Boolean
            Get
                Return Me.manovraCollettivaField
            End Get
            Set
                Me.manovraCollettivaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property manovraCollettivaSpecified() As Boolean
            Get
                Return Me.manovraCollettivaFieldSpecified
            End Get
            Set
                Me.manovraCollettivaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoFunzionamento() As Integer
            Get
                Return Me.tipoFunzionamentoField
            End Get
            Set
                Me.tipoFunzionamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoFunzionamentoSpecified() As Boolean
            Get
                Return Me.tipoFunzionamentoFieldSpecified
            End Get
            Set
                Me.tipoFunzionamentoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nPasseggeri() As Integer
            Get
                Return Me.nPasseggeriField
            End Get
            Set
                Me.nPasseggeriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property nPasseggeriSpecified() As Boolean
            Get
                Return Me.nPasseggeriFieldSpecified
            End Get
            Set
                Me.nPasseggeriFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property dislivello() As Double
            Get
                Return Me.dislivelloField
            End Get
            Set
                Me.dislivelloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dislivelloSpecified() As Boolean
            Get
                Return Me.dislivelloFieldSpecified
            End Get
            Set
                Me.dislivelloFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property alfa() As Double
            Get
                Return Me.alfaField
            End Get
            Set
                Me.alfaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property alfaSpecified() As Boolean
            Get
                Return Me.alfaFieldSpecified
            End Get
            Set
                Me.alfaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property lunghezza() As Double
            Get
                Return Me.lunghezzaField
            End Get
            Set
                Me.lunghezzaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lunghezzaSpecified() As Boolean
            Get
                Return Me.lunghezzaFieldSpecified
            End Get
            Set
                Me.lunghezzaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property velocitaStandard() As Boolean
            Get
                Return Me.velocitaStandardField
            End Get
            Set
                Me.velocitaStandardField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property velocitaStandardSpecified() As Boolean
            Get
                Return Me.velocitaStandardFieldSpecified
            End Get
            Set
                Me.velocitaStandardFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property w_csc() As Double
            Get
                Return Me.w_cscField
            End Get
            Set
                Me.w_cscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property w_cscSpecified() As Boolean
            Get
                Return Me.w_cscFieldSpecified
            End Get
            Set
                Me.w_cscFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property t_attesa() As Double
            Get
                Return Me.t_attesaField
            End Get
            Set
                Me.t_attesaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property t_attesaSpecified() As Boolean
            Get
                Return Me.t_attesaFieldSpecified
            End Get
            Set
                Me.t_attesaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property t_auto() As Double
            Get
                Return Me.t_autoField
            End Get
            Set
                Me.t_autoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property t_autoSpecified() As Boolean
            Get
                Return Me.t_autoFieldSpecified
            End Get
            Set
                Me.t_autoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property t_bv() As Double
            Get
                Return Me.t_bvField
            End Get
            Set
                Me.t_bvField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property t_bvSpecified() As Boolean
            Get
                Return Me.t_bvFieldSpecified
            End Get
            Set
                Me.t_bvFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property t_av() As Double
            Get
                Return Me.t_avField
            End Get
            Set
                Me.t_avField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property t_avSpecified() As Boolean
            Get
                Return Me.t_avFieldSpecified
            End Get
            Set
                Me.t_avFieldSpecified = value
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

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class sistemiTraspMensiliType

        Private meseField As Integer

        Private dField As Integer

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set
                Me.meseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property d() As Integer
            Get
                Return Me.dField
            End Get
            Set
                Me.dField = value
            End Set
        End Property
    End Class

    <System.SerializableAttribute(), _
     System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class accumuloType

        Private idField As Integer

        Private destinazioneServizioField As Integer

        Private rifSistemaAcsField As Integer

        Private rifSistemaAcsFieldSpecified As Boolean

        Private rifSistemaRiscField As Integer

        Private rifSistemaRiscFieldSpecified As Boolean

        Private rifSistemaRafField As Integer

        Private rifSistemaRafFieldSpecified As Boolean

        Private rifCentraleTermicaField As Integer

        Private rifCentraleTermicaFieldSpecified As Boolean

        Private rifCentraleFrigoriferaField As Integer

        Private rifCentraleFrigoriferaFieldSpecified As Boolean

        Private rifTipoTerminaleField As Integer

        Private rifTipoTerminaleFieldSpecified As Boolean

        Private rifReteTerziariaField As Integer

        Private rifReteTerziariaFieldSpecified As Boolean

        Private rifTipoTerminaleRafField As Integer

        Private rifTipoTerminaleRafFieldSpecified As Boolean

        Private rifReteTerziariaRafField As Integer

        Private rifReteTerziariaRafFieldSpecified As Boolean

        Private rifGruppoGeneratoriField As Integer

        Private rifGruppoGeneratoriFieldSpecified As Boolean

        Private rifAmbienteField As Integer

        Private rifAmbienteFieldSpecified As Boolean

        Private rifZonaField As Integer

        Private rifZonaFieldSpecified As Boolean

        Private posizioneField As Integer

        Private k_bollField As Double

        Private k_bollFieldSpecified As Boolean

        Private q_testField As Double

        Private q_testFieldSpecified As Boolean

        Private theta_test_sField As Double

        Private theta_test_sFieldSpecified As Boolean

        Private theta_test_aField As Double

        Private theta_test_aFieldSpecified As Boolean

        Private ssField As Double

        Private ssFieldSpecified As Boolean

        Private lambda_sField As Double

        Private lambda_sFieldSpecified As Boolean

        Private d_sField As Double

        Private d_sFieldSpecified As Boolean

        Private potenzaScambiatoreField As Double

        Private potenzaScambiatoreFieldSpecified As Boolean

        Private potenzaPompaP2Field As Double

        Private potenzaPompaP2FieldSpecified As Boolean

        Private potenzaIdraulicaP2Field As Double

        Private potenzaIdraulicaP2FieldSpecified As Boolean

        Private rendimentoPompaP2Field As Double

        Private rendimentoPompaP2FieldSpecified As Boolean

        Private prevalenzaPompaP2Field As Double

        Private prevalenzaPompaP2FieldSpecified As Boolean

        Private portataPompaP2Field As Double

        Private portataPompaP2FieldSpecified As Boolean

        Private temperaturaStoccaggioAccumuloField As Double

        Private temperaturaStoccaggioAccumuloFieldSpecified As Boolean

        Private nomeField As String

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destinazioneServizio() As Integer
            Get
                Return Me.destinazioneServizioField
            End Get
            Set
                Me.destinazioneServizioField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifSistemaAcs() As Integer
            Get
                Return Me.rifSistemaAcsField
            End Get
            Set
                Me.rifSistemaAcsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifSistemaAcsSpecified() As Boolean
            Get
                Return Me.rifSistemaAcsFieldSpecified
            End Get
            Set
                Me.rifSistemaAcsFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifSistemaRisc() As Integer
            Get
                Return Me.rifSistemaRiscField
            End Get
            Set
                Me.rifSistemaRiscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifSistemaRiscSpecified() As Boolean
            Get
                Return Me.rifSistemaRiscFieldSpecified
            End Get
            Set
                Me.rifSistemaRiscFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifSistemaRaf() As Integer
            Get
                Return Me.rifSistemaRafField
            End Get
            Set
                Me.rifSistemaRafField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifSistemaRafSpecified() As Boolean
            Get
                Return Me.rifSistemaRafFieldSpecified
            End Get
            Set
                Me.rifSistemaRafFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifCentraleTermica() As Integer
            Get
                Return Me.rifCentraleTermicaField
            End Get
            Set
                Me.rifCentraleTermicaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifCentraleTermicaSpecified() As Boolean
            Get
                Return Me.rifCentraleTermicaFieldSpecified
            End Get
            Set
                Me.rifCentraleTermicaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifCentraleFrigorifera() As Integer
            Get
                Return Me.rifCentraleFrigoriferaField
            End Get
            Set
                Me.rifCentraleFrigoriferaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifCentraleFrigoriferaSpecified() As Boolean
            Get
                Return Me.rifCentraleFrigoriferaFieldSpecified
            End Get
            Set
                Me.rifCentraleFrigoriferaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifTipoTerminale() As Integer
            Get
                Return Me.rifTipoTerminaleField
            End Get
            Set
                Me.rifTipoTerminaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifTipoTerminaleSpecified() As Boolean
            Get
                Return Me.rifTipoTerminaleFieldSpecified
            End Get
            Set
                Me.rifTipoTerminaleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifReteTerziaria() As Integer
            Get
                Return Me.rifReteTerziariaField
            End Get
            Set
                Me.rifReteTerziariaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifReteTerziariaSpecified() As Boolean
            Get
                Return Me.rifReteTerziariaFieldSpecified
            End Get
            Set
                Me.rifReteTerziariaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifTipoTerminaleRaf() As Integer
            Get
                Return Me.rifTipoTerminaleRafField
            End Get
            Set
                Me.rifTipoTerminaleRafField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifTipoTerminaleRafSpecified() As Boolean
            Get
                Return Me.rifTipoTerminaleRafFieldSpecified
            End Get
            Set
                Me.rifTipoTerminaleRafFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifReteTerziariaRaf() As Integer
            Get
                Return Me.rifReteTerziariaRafField
            End Get
            Set
                Me.rifReteTerziariaRafField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifReteTerziariaRafSpecified() As Boolean
            Get
                Return Me.rifReteTerziariaRafFieldSpecified
            End Get
            Set
                Me.rifReteTerziariaRafFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifGruppoGeneratori() As Integer
            Get
                Return Me.rifGruppoGeneratoriField
            End Get
            Set
                Me.rifGruppoGeneratoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifGruppoGeneratoriSpecified() As Boolean
            Get
                Return Me.rifGruppoGeneratoriFieldSpecified
            End Get
            Set
                Me.rifGruppoGeneratoriFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifAmbiente() As Integer
            Get
                Return Me.rifAmbienteField
            End Get
            Set
                Me.rifAmbienteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifAmbienteSpecified() As Boolean
            Get
                Return Me.rifAmbienteFieldSpecified
            End Get
            Set
                Me.rifAmbienteFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifZona() As Integer
            Get
                Return Me.rifZonaField
            End Get
            Set
                Me.rifZonaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifZonaSpecified() As Boolean
            Get
                Return Me.rifZonaFieldSpecified
            End Get
            Set
                Me.rifZonaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posizione() As Integer
            Get
                Return Me.posizioneField
            End Get
            Set
                Me.posizioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property k_boll() As Double
            Get
                Return Me.k_bollField
            End Get
            Set
                Me.k_bollField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property k_bollSpecified() As Boolean
            Get
                Return Me.k_bollFieldSpecified
            End Get
            Set
                Me.k_bollFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property q_test() As Double
            Get
                Return Me.q_testField
            End Get
            Set
                Me.q_testField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property q_testSpecified() As Boolean
            Get
                Return Me.q_testFieldSpecified
            End Get
            Set
                Me.q_testFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_test_s() As Double
            Get
                Return Me.theta_test_sField
            End Get
            Set
                Me.theta_test_sField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property theta_test_sSpecified() As Boolean
            Get
                Return Me.theta_test_sFieldSpecified
            End Get
            Set
                Me.theta_test_sFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_test_a() As Double
            Get
                Return Me.theta_test_aField
            End Get
            Set
                Me.theta_test_aField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property theta_test_aSpecified() As Boolean
            Get
                Return Me.theta_test_aFieldSpecified
            End Get
            Set
                Me.theta_test_aFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property ss() As Double
            Get
                Return Me.ssField
            End Get
            Set
                Me.ssField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property ssSpecified() As Boolean
            Get
                Return Me.ssFieldSpecified
            End Get
            Set
                Me.ssFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property lambda_s() As Double
            Get
                Return Me.lambda_sField
            End Get
            Set
                Me.lambda_sField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lambda_sSpecified() As Boolean
            Get
                Return Me.lambda_sFieldSpecified
            End Get
            Set
                Me.lambda_sFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property d_s() As Double
            Get
                Return Me.d_sField
            End Get
            Set
                Me.d_sField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property d_sSpecified() As Boolean
            Get
                Return Me.d_sFieldSpecified
            End Get
            Set
                Me.d_sFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaScambiatore() As Double
            Get
                Return Me.potenzaScambiatoreField
            End Get
            Set
                Me.potenzaScambiatoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaScambiatoreSpecified() As Boolean
            Get
                Return Me.potenzaScambiatoreFieldSpecified
            End Get
            Set
                Me.potenzaScambiatoreFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaPompaP2() As Double
            Get
                Return Me.potenzaPompaP2Field
            End Get
            Set
                Me.potenzaPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaPompaP2Specified() As Boolean
            Get
                Return Me.potenzaPompaP2FieldSpecified
            End Get
            Set
                Me.potenzaPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaIdraulicaP2() As Double
            Get
                Return Me.potenzaIdraulicaP2Field
            End Get
            Set
                Me.potenzaIdraulicaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaIdraulicaP2Specified() As Boolean
            Get
                Return Me.potenzaIdraulicaP2FieldSpecified
            End Get
            Set
                Me.potenzaIdraulicaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rendimentoPompaP2() As Double
            Get
                Return Me.rendimentoPompaP2Field
            End Get
            Set
                Me.rendimentoPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rendimentoPompaP2Specified() As Boolean
            Get
                Return Me.rendimentoPompaP2FieldSpecified
            End Get
            Set
                Me.rendimentoPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property prevalenzaPompaP2() As Double
            Get
                Return Me.prevalenzaPompaP2Field
            End Get
            Set
                Me.prevalenzaPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property prevalenzaPompaP2Specified() As Boolean
            Get
                Return Me.prevalenzaPompaP2FieldSpecified
            End Get
            Set
                Me.prevalenzaPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property portataPompaP2() As Double
            Get
                Return Me.portataPompaP2Field
            End Get
            Set
                Me.portataPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property portataPompaP2Specified() As Boolean
            Get
                Return Me.portataPompaP2FieldSpecified
            End Get
            Set
                Me.portataPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property temperaturaStoccaggioAccumulo() As Double
            Get
                Return Me.temperaturaStoccaggioAccumuloField
            End Get
            Set
                Me.temperaturaStoccaggioAccumuloField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property temperaturaStoccaggioAccumuloSpecified() As Boolean
            Get
                Return Me.temperaturaStoccaggioAccumuloFieldSpecified
            End Get
            Set
                Me.temperaturaStoccaggioAccumuloFieldSpecified = value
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

End Namespace
