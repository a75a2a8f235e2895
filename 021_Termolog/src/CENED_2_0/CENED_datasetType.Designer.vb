Option Strict Off
Option Explicit On

Imports System.Xml.Serialization

Namespace CENED_2_0
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class portataInputType
        
        Private datiMensiliField() As portataMensileInputType
        
        Private nomeField As String
        
        Private codiceField As String
        
        Private flagZncAnaliticoField As Boolean
        
        Private tipoZncField As Integer
        
        Private tipoZncFieldSpecified As Boolean
        
        Private tipoVentRiscField As Integer
        
        Private tipoVentRafField As Integer
        
        Private tipoVentSoloVField As Integer
        
        Private tipoFlussoAriaEntranteField As Integer
        
        Private coeff_apField As Double
        
        Private eta_r_effField As Double
        
        Private eta_r_effFieldSpecified As Boolean
        
        Private rifOpacheField As Integer
        
        Private rifOpacheFieldSpecified As Boolean
        
        Private eta_r_trombeField As Double
        
        Private eta_r_trombeFieldSpecified As Boolean
        
        Private zField As Integer
        
        Private zFieldSpecified As Boolean
        
        Private destinazioneUsoField As Integer
        
        Private tipoAmbienteField As Integer
        
        Private aField As Double
        
        Private aFieldSpecified As Boolean
        
        Private vField As Double
        
        Private vFieldSpecified As Boolean
        
        Private n_perField As Double
        
        Private n_perFieldSpecified As Boolean
        
        Private tipoEdificioField As Integer
        
        Private tipoEdificioFieldSpecified As Boolean
        
        Private tipoPermeabilitaEdificioField As Integer
        
        Private tipoPermeabilitaEdificioFieldSpecified As Boolean
        
        Private tipoSchermaturaEdificioField As Integer
        
        Private tipoSchermaturaEdificioFieldSpecified As Boolean
        
        Private flagImpiantoTuttaAriaHField As Boolean
        
        Private flagImpiantoTuttaAriaHFieldSpecified As Boolean
        
        Private tipoVentilatoreHField As Integer
        
        Private tipoVentilatoreHFieldSpecified As Boolean
        
        Private tipoDiffusoreHField As Integer
        
        Private tipoDiffusoreHFieldSpecified As Boolean
        
        Private tipoPosImpiantoHField As Integer
        
        Private tipoPosImpiantoHFieldSpecified As Boolean
        
        Private tipoRegolazioneHField As Integer
        
        Private tipoRegolazioneHFieldSpecified As Boolean
        
        Private v_a_sup_hField As Double
        
        Private v_a_sup_hFieldSpecified As Boolean
        
        Private v_a_ext_hField As Double
        
        Private v_a_ext_hFieldSpecified As Boolean
        
        Private v_a_sup_h_nField As Double
        
        Private v_a_sup_h_nFieldSpecified As Boolean
        
        Private v_a_ext_h_nField As Double
        
        Private v_a_ext_h_nFieldSpecified As Boolean
        
        Private flagImpiantoTuttaAriaCField As Boolean
        
        Private flagImpiantoTuttaAriaCFieldSpecified As Boolean
        
        Private tipoVentilatoreCField As Integer
        
        Private tipoVentilatoreCFieldSpecified As Boolean
        
        Private tipoDiffusoreCField As Integer
        
        Private tipoDiffusoreCFieldSpecified As Boolean
        
        Private tipoPosImpiantoCField As Integer
        
        Private tipoPosImpiantoCFieldSpecified As Boolean
        
        Private tipoRegolazioneCField As Integer
        
        Private tipoRegolazioneCFieldSpecified As Boolean
        
        Private v_a_sup_cField As Double
        
        Private v_a_sup_cFieldSpecified As Boolean
        
        Private v_a_ext_cField As Double
        
        Private v_a_ext_cFieldSpecified As Boolean
        
        Private v_a_sup_c_nField As Double
        
        Private v_a_sup_c_nFieldSpecified As Boolean
        
        Private v_a_ext_c_nField As Double
        
        Private v_a_ext_c_nFieldSpecified As Boolean
        
        Private tipoVentilatoreSoloVField As Integer
        
        Private tipoVentilatoreSoloVFieldSpecified As Boolean
        
        Private tipoDiffusoreSoloVField As Integer
        
        Private tipoDiffusoreSoloVFieldSpecified As Boolean
        
        Private tipoPosImpiantoSoloVField As Integer
        
        Private tipoPosImpiantoSoloVFieldSpecified As Boolean
        
        Private tipoRegolazioneSoloVField As Integer
        
        Private tipoRegolazioneSoloVFieldSpecified As Boolean
        
        Private v_a_sup_soloVField As Double
        
        Private v_a_sup_soloVFieldSpecified As Boolean
        
        Private v_a_ext_soloVField As Double
        
        Private v_a_ext_soloVFieldSpecified As Boolean
        
        Private v_a_sup_soloV_nField As Double
        
        Private v_a_sup_soloV_nFieldSpecified As Boolean
        
        Private v_a_ext_soloV_nField As Double
        
        Private v_a_ext_soloV_nFieldSpecified As Boolean
        
        Private nField As Double
        
        Private nFieldSpecified As Boolean
        
        Private f_v_tField As Double
        
        Private f_v_tFieldSpecified As Boolean
        
        Private f_c_v_hField As Double
        
        Private f_c_v_hFieldSpecified As Boolean
        
        Private f_c_v_cField As Double
        
        Private f_c_v_cFieldSpecified As Boolean
        
        Private f_c_v_soloVField As Double
        
        Private f_c_v_soloVFieldSpecified As Boolean
        
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As portataMensileInputType()
            Get
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set
                Me.codiceField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property flagZncAnalitico() As Boolean
            Get
                Return Me.flagZncAnaliticoField
            End Get
            Set
                Me.flagZncAnaliticoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoZnc() As Integer
            Get
                Return Me.tipoZncField
            End Get
            Set
                Me.tipoZncField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoZncSpecified() As Boolean
            Get
                Return Me.tipoZncFieldSpecified
            End Get
            Set
                Me.tipoZncFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentRisc() As Integer
            Get
                Return Me.tipoVentRiscField
            End Get
            Set
                Me.tipoVentRiscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentRaf() As Integer
            Get
                Return Me.tipoVentRafField
            End Get
            Set
                Me.tipoVentRafField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentSoloV() As Integer
            Get
                Return Me.tipoVentSoloVField
            End Get
            Set
                Me.tipoVentSoloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoFlussoAriaEntrante() As Integer
            Get
                Return Me.tipoFlussoAriaEntranteField
            End Get
            Set
                Me.tipoFlussoAriaEntranteField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property coeff_ap() As Double
            Get
                Return Me.coeff_apField
            End Get
            Set
                Me.coeff_apField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_r_eff() As Double
            Get
                Return Me.eta_r_effField
            End Get
            Set
                Me.eta_r_effField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_r_effSpecified() As Boolean
            Get
                Return Me.eta_r_effFieldSpecified
            End Get
            Set
                Me.eta_r_effFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifOpache() As Integer
            Get
                Return Me.rifOpacheField
            End Get
            Set
                Me.rifOpacheField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifOpacheSpecified() As Boolean
            Get
                Return Me.rifOpacheFieldSpecified
            End Get
            Set
                Me.rifOpacheFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property eta_r_trombe() As Double
            Get
                Return Me.eta_r_trombeField
            End Get
            Set
                Me.eta_r_trombeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property eta_r_trombeSpecified() As Boolean
            Get
                Return Me.eta_r_trombeFieldSpecified
            End Get
            Set
                Me.eta_r_trombeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property z() As Integer
            Get
                Return Me.zField
            End Get
            Set
                Me.zField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property zSpecified() As Boolean
            Get
                Return Me.zFieldSpecified
            End Get
            Set
                Me.zFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property destinazioneUso() As Integer
            Get
                Return Me.destinazioneUsoField
            End Get
            Set
                Me.destinazioneUsoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoAmbiente() As Integer
            Get
                Return Me.tipoAmbienteField
            End Get
            Set
                Me.tipoAmbienteField = value
            End Set
        End Property
        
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
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v() As Double
            Get
                Return Me.vField
            End Get
            Set
                Me.vField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property vSpecified() As Boolean
            Get
                Return Me.vFieldSpecified
            End Get
            Set
                Me.vFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property n_per() As Double
            Get
                Return Me.n_perField
            End Get
            Set
                Me.n_perField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property n_perSpecified() As Boolean
            Get
                Return Me.n_perFieldSpecified
            End Get
            Set
                Me.n_perFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoEdificio() As Integer
            Get
                Return Me.tipoEdificioField
            End Get
            Set
                Me.tipoEdificioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoEdificioSpecified() As Boolean
            Get
                Return Me.tipoEdificioFieldSpecified
            End Get
            Set
                Me.tipoEdificioFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPermeabilitaEdificio() As Integer
            Get
                Return Me.tipoPermeabilitaEdificioField
            End Get
            Set
                Me.tipoPermeabilitaEdificioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPermeabilitaEdificioSpecified() As Boolean
            Get
                Return Me.tipoPermeabilitaEdificioFieldSpecified
            End Get
            Set
                Me.tipoPermeabilitaEdificioFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoSchermaturaEdificio() As Integer
            Get
                Return Me.tipoSchermaturaEdificioField
            End Get
            Set
                Me.tipoSchermaturaEdificioField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoSchermaturaEdificioSpecified() As Boolean
            Get
                Return Me.tipoSchermaturaEdificioFieldSpecified
            End Get
            Set
                Me.tipoSchermaturaEdificioFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property flagImpiantoTuttaAriaH() As Boolean
            Get
                Return Me.flagImpiantoTuttaAriaHField
            End Get
            Set
                Me.flagImpiantoTuttaAriaHField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property flagImpiantoTuttaAriaHSpecified() As Boolean
            Get
                Return Me.flagImpiantoTuttaAriaHFieldSpecified
            End Get
            Set
                Me.flagImpiantoTuttaAriaHFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentilatoreH() As Integer
            Get
                Return Me.tipoVentilatoreHField
            End Get
            Set
                Me.tipoVentilatoreHField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoVentilatoreHSpecified() As Boolean
            Get
                Return Me.tipoVentilatoreHFieldSpecified
            End Get
            Set
                Me.tipoVentilatoreHFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoDiffusoreH() As Integer
            Get
                Return Me.tipoDiffusoreHField
            End Get
            Set
                Me.tipoDiffusoreHField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoDiffusoreHSpecified() As Boolean
            Get
                Return Me.tipoDiffusoreHFieldSpecified
            End Get
            Set
                Me.tipoDiffusoreHFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPosImpiantoH() As Integer
            Get
                Return Me.tipoPosImpiantoHField
            End Get
            Set
                Me.tipoPosImpiantoHField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPosImpiantoHSpecified() As Boolean
            Get
                Return Me.tipoPosImpiantoHFieldSpecified
            End Get
            Set
                Me.tipoPosImpiantoHFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoRegolazioneH() As Integer
            Get
                Return Me.tipoRegolazioneHField
            End Get
            Set
                Me.tipoRegolazioneHField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoRegolazioneHSpecified() As Boolean
            Get
                Return Me.tipoRegolazioneHFieldSpecified
            End Get
            Set
                Me.tipoRegolazioneHFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_h() As Double
            Get
                Return Me.v_a_sup_hField
            End Get
            Set
                Me.v_a_sup_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_hSpecified() As Boolean
            Get
                Return Me.v_a_sup_hFieldSpecified
            End Get
            Set
                Me.v_a_sup_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_h() As Double
            Get
                Return Me.v_a_ext_hField
            End Get
            Set
                Me.v_a_ext_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_hSpecified() As Boolean
            Get
                Return Me.v_a_ext_hFieldSpecified
            End Get
            Set
                Me.v_a_ext_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_h_n() As Double
            Get
                Return Me.v_a_sup_h_nField
            End Get
            Set
                Me.v_a_sup_h_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_h_nSpecified() As Boolean
            Get
                Return Me.v_a_sup_h_nFieldSpecified
            End Get
            Set
                Me.v_a_sup_h_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_h_n() As Double
            Get
                Return Me.v_a_ext_h_nField
            End Get
            Set
                Me.v_a_ext_h_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_h_nSpecified() As Boolean
            Get
                Return Me.v_a_ext_h_nFieldSpecified
            End Get
            Set
                Me.v_a_ext_h_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property flagImpiantoTuttaAriaC() As Boolean
            Get
                Return Me.flagImpiantoTuttaAriaCField
            End Get
            Set
                Me.flagImpiantoTuttaAriaCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property flagImpiantoTuttaAriaCSpecified() As Boolean
            Get
                Return Me.flagImpiantoTuttaAriaCFieldSpecified
            End Get
            Set
                Me.flagImpiantoTuttaAriaCFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentilatoreC() As Integer
            Get
                Return Me.tipoVentilatoreCField
            End Get
            Set
                Me.tipoVentilatoreCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoVentilatoreCSpecified() As Boolean
            Get
                Return Me.tipoVentilatoreCFieldSpecified
            End Get
            Set
                Me.tipoVentilatoreCFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoDiffusoreC() As Integer
            Get
                Return Me.tipoDiffusoreCField
            End Get
            Set
                Me.tipoDiffusoreCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoDiffusoreCSpecified() As Boolean
            Get
                Return Me.tipoDiffusoreCFieldSpecified
            End Get
            Set
                Me.tipoDiffusoreCFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPosImpiantoC() As Integer
            Get
                Return Me.tipoPosImpiantoCField
            End Get
            Set
                Me.tipoPosImpiantoCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPosImpiantoCSpecified() As Boolean
            Get
                Return Me.tipoPosImpiantoCFieldSpecified
            End Get
            Set
                Me.tipoPosImpiantoCFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoRegolazioneC() As Integer
            Get
                Return Me.tipoRegolazioneCField
            End Get
            Set
                Me.tipoRegolazioneCField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoRegolazioneCSpecified() As Boolean
            Get
                Return Me.tipoRegolazioneCFieldSpecified
            End Get
            Set
                Me.tipoRegolazioneCFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_c() As Double
            Get
                Return Me.v_a_sup_cField
            End Get
            Set
                Me.v_a_sup_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_cSpecified() As Boolean
            Get
                Return Me.v_a_sup_cFieldSpecified
            End Get
            Set
                Me.v_a_sup_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_c() As Double
            Get
                Return Me.v_a_ext_cField
            End Get
            Set
                Me.v_a_ext_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_cSpecified() As Boolean
            Get
                Return Me.v_a_ext_cFieldSpecified
            End Get
            Set
                Me.v_a_ext_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_c_n() As Double
            Get
                Return Me.v_a_sup_c_nField
            End Get
            Set
                Me.v_a_sup_c_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_c_nSpecified() As Boolean
            Get
                Return Me.v_a_sup_c_nFieldSpecified
            End Get
            Set
                Me.v_a_sup_c_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_c_n() As Double
            Get
                Return Me.v_a_ext_c_nField
            End Get
            Set
                Me.v_a_ext_c_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_c_nSpecified() As Boolean
            Get
                Return Me.v_a_ext_c_nFieldSpecified
            End Get
            Set
                Me.v_a_ext_c_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoVentilatoreSoloV() As Integer
            Get
                Return Me.tipoVentilatoreSoloVField
            End Get
            Set
                Me.tipoVentilatoreSoloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoVentilatoreSoloVSpecified() As Boolean
            Get
                Return Me.tipoVentilatoreSoloVFieldSpecified
            End Get
            Set
                Me.tipoVentilatoreSoloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoDiffusoreSoloV() As Integer
            Get
                Return Me.tipoDiffusoreSoloVField
            End Get
            Set
                Me.tipoDiffusoreSoloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoDiffusoreSoloVSpecified() As Boolean
            Get
                Return Me.tipoDiffusoreSoloVFieldSpecified
            End Get
            Set
                Me.tipoDiffusoreSoloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPosImpiantoSoloV() As Integer
            Get
                Return Me.tipoPosImpiantoSoloVField
            End Get
            Set
                Me.tipoPosImpiantoSoloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoPosImpiantoSoloVSpecified() As Boolean
            Get
                Return Me.tipoPosImpiantoSoloVFieldSpecified
            End Get
            Set
                Me.tipoPosImpiantoSoloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoRegolazioneSoloV() As Integer
            Get
                Return Me.tipoRegolazioneSoloVField
            End Get
            Set
                Me.tipoRegolazioneSoloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoRegolazioneSoloVSpecified() As Boolean
            Get
                Return Me.tipoRegolazioneSoloVFieldSpecified
            End Get
            Set
                Me.tipoRegolazioneSoloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_soloV() As Double
            Get
                Return Me.v_a_sup_soloVField
            End Get
            Set
                Me.v_a_sup_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_soloVSpecified() As Boolean
            Get
                Return Me.v_a_sup_soloVFieldSpecified
            End Get
            Set
                Me.v_a_sup_soloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_soloV() As Double
            Get
                Return Me.v_a_ext_soloVField
            End Get
            Set
                Me.v_a_ext_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_soloVSpecified() As Boolean
            Get
                Return Me.v_a_ext_soloVFieldSpecified
            End Get
            Set
                Me.v_a_ext_soloVFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_sup_soloV_n() As Double
            Get
                Return Me.v_a_sup_soloV_nField
            End Get
            Set
                Me.v_a_sup_soloV_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_sup_soloV_nSpecified() As Boolean
            Get
                Return Me.v_a_sup_soloV_nFieldSpecified
            End Get
            Set
                Me.v_a_sup_soloV_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_ext_soloV_n() As Double
            Get
                Return Me.v_a_ext_soloV_nField
            End Get
            Set
                Me.v_a_ext_soloV_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_ext_soloV_nSpecified() As Boolean
            Get
                Return Me.v_a_ext_soloV_nFieldSpecified
            End Get
            Set
                Me.v_a_ext_soloV_nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property n() As Double
            Get
                Return Me.nField
            End Get
            Set
                Me.nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property nSpecified() As Boolean
            Get
                Return Me.nFieldSpecified
            End Get
            Set
                Me.nFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_v_t() As Double
            Get
                Return Me.f_v_tField
            End Get
            Set
                Me.f_v_tField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_v_tSpecified() As Boolean
            Get
                Return Me.f_v_tFieldSpecified
            End Get
            Set
                Me.f_v_tFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_h() As Double
            Get
                Return Me.f_c_v_hField
            End Get
            Set
                Me.f_c_v_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_c_v_hSpecified() As Boolean
            Get
                Return Me.f_c_v_hFieldSpecified
            End Get
            Set
                Me.f_c_v_hFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_c() As Double
            Get
                Return Me.f_c_v_cField
            End Get
            Set
                Me.f_c_v_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_c_v_cSpecified() As Boolean
            Get
                Return Me.f_c_v_cFieldSpecified
            End Get
            Set
                Me.f_c_v_cFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_soloV() As Double
            Get
                Return Me.f_c_v_soloVField
            End Get
            Set
                Me.f_c_v_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_c_v_soloVSpecified() As Boolean
            Get
                Return Me.f_c_v_soloVFieldSpecified
            End Get
            Set
                Me.f_c_v_soloVFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class portataMensileInputType
        
        Private meseField As Integer
        
        Private theta_eField As Double
        
        Private theta_eFieldSpecified As Boolean
        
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
        Public Property theta_e() As Double
            Get
                Return Me.theta_eField
            End Get
            Set
                Me.theta_eField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property theta_eSpecified() As Boolean
            Get
                Return Me.theta_eFieldSpecified
            End Get
            Set
                Me.theta_eFieldSpecified = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class portataOutputType
        
        Private datiMensiliField() As portataMensileOutputType
        
        Private f_c_v_hField As Double
        
        Private f_c_v_cField As Double
        
        Private f_c_v_soloVField As Double
        
        Private beta_kField As Double
        
        Private v_a_0Field As Double
        
        Private vPrimo_a_xField As Double
        
        Private v_a_x_hField As Double
        
        Private v_a_x_cField As Double
        
        Private v_a_x_soloVField As Double
        
        Private v_a_f_soloVField As Double
        
        Private v_a_f_soloV_nField As Double
        
        Private v_a_soloVField As Double
        
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")>  _
        Public Property datiMensili() As portataMensileOutputType()
            Get
                Return Me.datiMensiliField
            End Get
            Set
                Me.datiMensiliField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_h() As Double
            Get
                Return Me.f_c_v_hField
            End Get
            Set
                Me.f_c_v_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_c() As Double
            Get
                Return Me.f_c_v_cField
            End Get
            Set
                Me.f_c_v_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_c_v_soloV() As Double
            Get
                Return Me.f_c_v_soloVField
            End Get
            Set
                Me.f_c_v_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property beta_k() As Double
            Get
                Return Me.beta_kField
            End Get
            Set
                Me.beta_kField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_0() As Double
            Get
                Return Me.v_a_0Field
            End Get
            Set
                Me.v_a_0Field = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property vPrimo_a_x() As Double
            Get
                Return Me.vPrimo_a_xField
            End Get
            Set
                Me.vPrimo_a_xField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_x_h() As Double
            Get
                Return Me.v_a_x_hField
            End Get
            Set
                Me.v_a_x_hField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_x_c() As Double
            Get
                Return Me.v_a_x_cField
            End Get
            Set
                Me.v_a_x_cField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_x_soloV() As Double
            Get
                Return Me.v_a_x_soloVField
            End Get
            Set
                Me.v_a_x_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_f_soloV() As Double
            Get
                Return Me.v_a_f_soloVField
            End Get
            Set
                Me.v_a_f_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_f_soloV_n() As Double
            Get
                Return Me.v_a_f_soloV_nField
            End Get
            Set
                Me.v_a_f_soloV_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_soloV() As Double
            Get
                Return Me.v_a_soloVField
            End Get
            Set
                Me.v_a_soloVField = value
            End Set
        End Property
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class portataMensileOutputType
        
        Private meseField As Integer
        
        Private v_aField As Double
        
        Private v_a_adjField As Double
        
        Private v_a_adjFieldSpecified As Boolean
        
        Private v_a_adj_dirField As Double
        
        Private v_a_adj_dirFieldSpecified As Boolean
        
        Private v_a_fField As Double
        
        Private v_a_f_nField As Double
        
        Private v_a_adj_soloVField As Double
        
        Private v_a_adj_soloVFieldSpecified As Boolean
        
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
        Public Property v_a() As Double
            Get
                Return Me.v_aField
            End Get
            Set
                Me.v_aField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_adj() As Double
            Get
                Return Me.v_a_adjField
            End Get
            Set
                Me.v_a_adjField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_adjSpecified() As Boolean
            Get
                Return Me.v_a_adjFieldSpecified
            End Get
            Set
                Me.v_a_adjFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_adj_dir() As Double
            Get
                Return Me.v_a_adj_dirField
            End Get
            Set
                Me.v_a_adj_dirField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_adj_dirSpecified() As Boolean
            Get
                Return Me.v_a_adj_dirFieldSpecified
            End Get
            Set
                Me.v_a_adj_dirFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_f() As Double
            Get
                Return Me.v_a_fField
            End Get
            Set
                Me.v_a_fField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_f_n() As Double
            Get
                Return Me.v_a_f_nField
            End Get
            Set
                Me.v_a_f_nField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property v_a_adj_soloV() As Double
            Get
                Return Me.v_a_adj_soloVField
            End Get
            Set
                Me.v_a_adj_soloVField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property v_a_adj_soloVSpecified() As Boolean
            Get
                Return Me.v_a_adj_soloVFieldSpecified
            End Get
            Set
                Me.v_a_adj_soloVFieldSpecified = value
            End Set
        End Property
    End Class
    
End Namespace
