Namespace CENED_2_0

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiZonaSistemaRafType
        Inherits risultatiComuniType

        Private tipoTerminaleField() As risultatiTipoTerminaleType

        Private risultatiMensiliField() As risultatiZonaSistemaRafMensiliType

        Private idField As Integer

        Private sistemaPerVentilazioneField As Boolean

        Private sistemaPerVentilazioneFieldSpecified As Boolean

        Private sistemaMistoField As Boolean

        Private sistemaMistoFieldSpecified As Boolean

        Private phi_em_des_si_zField As Double

        Private phi_em_des_si_zFieldSpecified As Boolean

        Private ordinamentoField As Integer

        Private ordinamentoFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("tipoTerminale")>  _
        Public Property tipoTerminale() As risultatiTipoTerminaleType()
            Get
                Return Me.tipoTerminaleField
            End Get
            Set
                Me.tipoTerminaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiZonaSistemaRafMensiliType()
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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_em_des_si_z() As Double
            Get
                Return Me.phi_em_des_si_zField
            End Get
            Set
                Me.phi_em_des_si_zField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_em_des_si_zSpecified() As Boolean
            Get
                Return Me.phi_em_des_si_zFieldSpecified
            End Get
            Set
                Me.phi_em_des_si_zFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ordinamento() As Integer
            Get
                Return Me.ordinamentoField
            End Get
            Set
                Me.ordinamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ordinamentoSpecified() As Boolean
            Get
                Return Me.ordinamentoFieldSpecified
            End Get
            Set
                Me.ordinamentoFieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiTipoTerminaleType
        Inherits risultatiComuniType

        Private reteTerziariaField() As risultatiReteTerziariaType

        Private risultatiMensiliField() As risultatiTipoTerminaleMensiliType

        Private idField As Integer

        <System.Xml.Serialization.XmlElementAttribute("reteTerziaria")>  _
        Public Property reteTerziaria() As risultatiReteTerziariaType()
            Get
                Return Me.reteTerziariaField
            End Get
            Set
                Me.reteTerziariaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiTipoTerminaleMensiliType()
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
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiReteTerziariaType
        Inherits risultatiComuniType

        Private risultatiMensiliField() As risultatiReteTerziariaMensiliType

        Private terminaleField() As risultatiTerminaleType

        Private idField As Integer

        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiReteTerziariaMensiliType()
            Get
                Return Me.risultatiMensiliField
            End Get
            Set
                Me.risultatiMensiliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("terminale")>  _
        Public Property terminale() As risultatiTerminaleType()
            Get
                Return Me.terminaleField
            End Get
            Set
                Me.terminaleField = value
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
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiZonaSistemaRiscType
        Inherits risultatiComuniType

        Private tipoTerminaleField() As risultatiTipoTerminaleType

        Private risultatiMensiliField() As risultatiZonaSistemaRiscMensiliType

        Private idField As Integer

        Private sistemaPerVentilazioneField As Boolean

        Private sistemaPerVentilazioneFieldSpecified As Boolean

        Private sistemaMistoField As Boolean

        Private sistemaMistoFieldSpecified As Boolean

        Private phi_em_des_si_zField As Double

        Private phi_em_des_si_zFieldSpecified As Boolean

        Private ordinamentoField As Integer

        Private ordinamentoFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("tipoTerminale")>  _
        Public Property tipoTerminale() As risultatiTipoTerminaleType()
            Get
                Return Me.tipoTerminaleField
            End Get
            Set
                Me.tipoTerminaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
        Public Property risultatiMensili() As risultatiZonaSistemaRiscMensiliType()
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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property phi_em_des_si_z() As Double
            Get
                Return Me.phi_em_des_si_zField
            End Get
            Set
                Me.phi_em_des_si_zField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property phi_em_des_si_zSpecified() As Boolean
            Get
                Return Me.phi_em_des_si_zFieldSpecified
            End Get
            Set
                Me.phi_em_des_si_zFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property ordinamento() As Integer
            Get
                Return Me.ordinamentoField
            End Get
            Set
                Me.ordinamentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ordinamentoSpecified() As Boolean
            Get
                Return Me.ordinamentoFieldSpecified
            End Get
            Set
                Me.ordinamentoFieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiZonaType
        Inherits risultatiComuniType

        Private sistemaAcsField() As risultatiZonaSistemaAcsType

        Private sistemaRiscField() As risultatiZonaSistemaRiscType

        Private sistemaRafField() As risultatiZonaSistemaRafType

        Private sistemaVentField() As risultatiZonaSistemaVentType

        Private dispersioniField() As risultatiDispersioniType

        Private risultatiMensiliField() As risultatiZonaMensiliType

        Private sistemaTraspField() As risultatiZonaSistemaTraspType

        Private utaField() As risultatiZonaUtaType

        Private idField As Integer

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

        Private zonaSenzaImpiantoRiscField As Boolean

        Private zonaSenzaImpiantoRiscFieldSpecified As Boolean

        Private zonaSenzaImpiantoAcsField As Boolean

        Private zonaSenzaImpiantoAcsFieldSpecified As Boolean

        Private inizioRiscGiornoField As Integer

        Private inizioRiscGiornoFieldSpecified As Boolean

        Private inizioRiscMeseField As Integer

        Private inizioRiscMeseFieldSpecified As Boolean

        Private fineRiscGiornoField As Integer

        Private fineRiscGiornoFieldSpecified As Boolean

        Private fineRiscMeseField As Integer

        Private fineRiscMeseFieldSpecified As Boolean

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

        Private s_dispField As Double

        Private s_dispFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("sistemaAcs")>  _
        Public Property sistemaAcs() As risultatiZonaSistemaAcsType()
            Get
                Return Me.sistemaAcsField
            End Get
            Set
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

        <System.Xml.Serialization.XmlElementAttribute("dispersioni")>  _
        Public Property dispersioni() As risultatiDispersioniType()
            Get
                Return Me.dispersioniField
            End Get
            Set
                Me.dispersioniField = value
            End Set
        End Property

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

        <System.Xml.Serialization.XmlElementAttribute("uta")>  _
        Public Property uta() As risultatiZonaUtaType()
            Get
                Return Me.utaField
            End Get
            Set
                Me.utaField = value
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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property giornoInizioPeriodoEstivo() As Integer
            Get
                Return Me.giornoInizioPeriodoEstivoField
            End Get
            Set
                Me.giornoInizioPeriodoEstivoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property giornoInizioPeriodoEstivoSpecified() As Boolean
            Get
                Return Me.giornoInizioPeriodoEstivoFieldSpecified
            End Get
            Set
                Me.giornoInizioPeriodoEstivoFieldSpecified = value
            End Set
        End Property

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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zonaSenzaImpiantoRisc() As Boolean
            Get
                Return Me.zonaSenzaImpiantoRiscField
            End Get
            Set
                Me.zonaSenzaImpiantoRiscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zonaSenzaImpiantoRiscSpecified() As Boolean
            Get
                Return Me.zonaSenzaImpiantoRiscFieldSpecified
            End Get
            Set
                Me.zonaSenzaImpiantoRiscFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property zonaSenzaImpiantoAcs() As Boolean
            Get
                Return Me.zonaSenzaImpiantoAcsField
            End Get
            Set
                Me.zonaSenzaImpiantoAcsField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zonaSenzaImpiantoAcsSpecified() As Boolean
            Get
                Return Me.zonaSenzaImpiantoAcsFieldSpecified
            End Get
            Set
                Me.zonaSenzaImpiantoAcsFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property inizioRiscGiorno() As Integer
            Get
                Return Me.inizioRiscGiornoField
            End Get
            Set
                Me.inizioRiscGiornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inizioRiscGiornoSpecified() As Boolean
            Get
                Return Me.inizioRiscGiornoFieldSpecified
            End Get
            Set
                Me.inizioRiscGiornoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property inizioRiscMese() As Integer
            Get
                Return Me.inizioRiscMeseField
            End Get
            Set
                Me.inizioRiscMeseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property inizioRiscMeseSpecified() As Boolean
            Get
                Return Me.inizioRiscMeseFieldSpecified
            End Get
            Set
                Me.inizioRiscMeseFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fineRiscGiorno() As Integer
            Get
                Return Me.fineRiscGiornoField
            End Get
            Set
                Me.fineRiscGiornoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fineRiscGiornoSpecified() As Boolean
            Get
                Return Me.fineRiscGiornoFieldSpecified
            End Get
            Set
                Me.fineRiscGiornoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property fineRiscMese() As Integer
            Get
                Return Me.fineRiscMeseField
            End Get
            Set
                Me.fineRiscMeseField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property fineRiscMeseSpecified() As Boolean
            Get
                Return Me.fineRiscMeseFieldSpecified
            End Get
            Set
                Me.fineRiscMeseFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property g_i_h() As Integer
            Get
                Return Me.g_i_hField
            End Get
            Set
                Me.g_i_hField = value
            End Set
        End Property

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

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property s_disp() As Double
            Get
                Return Me.s_dispField
            End Get
            Set
                Me.s_dispField = value
            End Set
        End Property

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

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiDispersioniMensiliType

        Private meseField As Integer

        Private f_sh_gl_calcField As Double

        Private f_sh_gl_calcFieldSpecified As Boolean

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
        Public Property f_sh_gl_calc() As Double
            Get
                Return Me.f_sh_gl_calcField
            End Get
            Set
                Me.f_sh_gl_calcField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_sh_gl_calcSpecified() As Boolean
            Get
                Return Me.f_sh_gl_calcFieldSpecified
            End Get
            Set
                Me.f_sh_gl_calcFieldSpecified = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")>  _
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
    Partial Public Class risultatiZonaUtaMensiliType

        Private meseField As Integer

        Private qh_termField As Double

        Private qh_termFieldSpecified As Boolean

        Private qh_el_humField As Double

        Private qh_el_humFieldSpecified As Boolean

        Private qh_el_auxField As Double

        Private qh_el_auxFieldSpecified As Boolean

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
        Public Property qh_term() As Double
            Get
                Return Me.qh_termField
            End Get
            Set
                Me.qh_termField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_termSpecified() As Boolean
            Get
                Return Me.qh_termFieldSpecified
            End Get
            Set
                Me.qh_termFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_el_hum() As Double
            Get
                Return Me.qh_el_humField
            End Get
            Set
                Me.qh_el_humField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_el_humSpecified() As Boolean
            Get
                Return Me.qh_el_humFieldSpecified
            End Get
            Set
                Me.qh_el_humFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property qh_el_aux() As Double
            Get
                Return Me.qh_el_auxField
            End Get
            Set
                Me.qh_el_auxField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property qh_el_auxSpecified() As Boolean
            Get
                Return Me.qh_el_auxFieldSpecified
            End Get
            Set
                Me.qh_el_auxFieldSpecified = value
            End Set
        End Property

    End Class

End Namespace
