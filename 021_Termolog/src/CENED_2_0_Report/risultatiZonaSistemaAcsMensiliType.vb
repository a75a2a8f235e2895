Imports System.Xml.Serialization


Namespace CENED_2_0_Report
''' <summary>
''' Monthly hot water results for one zone system: ten optional doubles, each with its own Specified
''' flag. The values are stored independently; nothing here computes one from another or checks that
''' they agree.
''' </summary>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")> _
Public Class risultatiZonaSistemaAcsMensiliType
    Inherits risultatiComuniMensiliType

    ''' <summary>
    ''' All ten flags start False, so a new instance writes only mese and whatever the base types
    ''' write.
    ''' </summary>
    Private qw_e_lsField As Double

    Private qw_e_lsFieldSpecified As Boolean

    Private ww_eField As Double

    Private ww_eFieldSpecified As Boolean

    Private qw_e_lField As Double

    Private qw_e_lFieldSpecified As Boolean

    Private qz_rl_eField As Double

    Private qz_rl_eFieldSpecified As Boolean

    Private qw_e_inField As Double

    Private qw_e_inFieldSpecified As Boolean

    Private qw_du_lsField As Double

    Private qw_du_lsFieldSpecified As Boolean

    Private qz_rl_dzField As Double

    Private qz_rl_dzFieldSpecified As Boolean

    Private q_nw_mField As Double

    Private q_nw_mFieldSpecified As Boolean

    Private qw_s_in_z_siField As Double

    Private qw_s_in_z_siFieldSpecified As Boolean

    Private ww_ds_z_siField As Double

    Private ww_ds_z_siFieldSpecified As Boolean

    '''<comentario>
    ''' Fabbisogno netto dell'acqua calda sanitaria della zona mensile calcolato attraverso la temperatura
    ''' dell'acqua fredda al mese mentre in combinazione con il riscaldamento o raffrescamento è calcolato attraverso
    ''' la temperatura interna del mese.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_e_ls() As Double
        Get
            Return Me.qw_e_lsField
        End Get
        Set(ByVal value As Double)
            ' Setting the value leaves qw_e_lsSpecified unchanged. The flag must be set True
            ' separately for qw_e_ls to appear.
            Me.qw_e_lsField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer tests this flag before writing qw_e_ls and sets it on read when the attribute
    ''' exists. XmlIgnore keeps it out of the document.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_e_lsSpecified() As Boolean
        Get
            Return Me.qw_e_lsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            ' Setting the flag False drops the attribute on the next write but keeps the stored
            ' value, so a later True writes it again.
            Me.qw_e_lsFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Consumo di energia termica per l'acqua calda sanitaria.
    ''' Il valore è calcolato come diretta conseguenza delle perdite evidenti nel bilancio termico.
    ''' Il fabbisogno di energia termica dell'acqua calda sanitaria risale a monte attraverso il rendimento 
    ''' del sistema di distribuzione da cui è servita la suddetta. Continua poi a risalire a monte 
    ''' attraverso successivamente il rendimento del sistema di emissione servizio acs e il rendimento 
    ''' del sistema di regolazione servizio acs della zona servita. 
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ww_e() As Double
        Get
            Return Me.ww_eField
        End Get
        Set(ByVal value As Double)
            Me.ww_eField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ww_eSpecified() As Boolean
        Get
            Return Me.ww_eFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ww_eFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno di energia erogata dal sistema di distribuzione dell'acs.
    ''' il valore è calcolato attraverso il rendimento del sistema di distribuzione venendo dalla 
    ''' zona servita e mandiando la richiesta ai sistemi a monte finche non si incontra 
    ''' un generatore.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_e_l() As Double
        Get
            ' qw_e_l and qw_e_ls are distinct attributes with distinct flags. A value set on one
            ' never appears under the other.
            Return Me.qw_e_lField
        End Get
        Set(ByVal value As Double)
            Me.qw_e_lField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_e_lSpecified() As Boolean
        Get
            Return Me.qw_e_lFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qw_e_lFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno di energia erogata dal sistema di regolazione dell'acs.
    ''' il valore è calcolato attraverso il rendimento del sistema di regolazione venendo dalla 
    ''' zona servita e mandiando la richiesta ai sistemi a monte finche non si incontra 
    ''' un generatore.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qz_rl_e() As Double
        Get
            Return Me.qz_rl_eField
        End Get
        Set(ByVal value As Double)
            Me.qz_rl_eField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qz_rl_eSpecified() As Boolean
        Get
            Return Me.qz_rl_eFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qz_rl_eFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno di energia per il sistema di emissione acs. 
    ''' Il valore è calcolato come diretta conseguenza delle perdite evidenti 
    ''' dalle emissioni.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_e_in() As Double
        Get
            Return Me.qw_e_inField
        End Get
        Set(ByVal value As Double)
            Me.qw_e_inField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_e_inSpecified() As Boolean
        Get
            Return Me.qw_e_inFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qw_e_inFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno energia erogata dal sistema di distribuzione della zona. il valore è calcolato attraverso il rendimento del sistema di distribuzione venendo dalla zona servita e mandato la richiesta ai sistemi a monte finche non si incontra un generatore.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_du_ls() As Double
        Get
            Return Me.qw_du_lsField
        End Get
        Set(ByVal value As Double)
            Me.qw_du_lsField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_du_lsSpecified() As Boolean
        Get
            Return Me.qw_du_lsFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qw_du_lsFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno energia erogata dal sistema di regolazione di emissione della zona. il valore è calcolato attraverso il rendimento del sistema di regolazione venendo dalla zona servita e mandato la richiesta ai sistemi a monte finche non si incontra un generatore.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qz_rl_dz() As Double
        Get
            ' qz_rl_dz and qz_rl_e likewise map to separate attributes and flags.
            Return Me.qz_rl_dzField
        End Get
        Set(ByVal value As Double)
            Me.qz_rl_dzField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qz_rl_dzSpecified() As Boolean
        Get
            Return Me.qz_rl_dzFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qz_rl_dzFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' Fabbisogno di energia termica netto di una macrozona non dipendente da sistemi 
    ''' impiantistici ma affidata alle caratteristiche delle strutture dell’edificio.
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property q_nw_m() As Double
        Get
            ' After reading, an absent attribute leaves q_nw_m at 0 with the flag False. Only the
            ' flag tells a written 0 from a missing value.
            Return Me.q_nw_mField
        End Get
        Set(ByVal value As Double)
            Me.q_nw_mField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property q_nw_mSpecified() As Boolean
        Get
            Return Me.q_nw_mFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.q_nw_mFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' energia interna del sistema per l'acqua calda sanitaria in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property qw_s_in_z_si() As Double
        Get
            ' Energies are written in invariant form with a dot as decimal separator; for example,
            ' 12.5 is written as "12.5" whatever the machine culture.
            Return Me.qw_s_in_z_siField
        End Get
        Set(ByVal value As Double)
            Me.qw_s_in_z_siField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property qw_s_in_z_siSpecified() As Boolean
        Get
            Return Me.qw_s_in_z_siFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.qw_s_in_z_siFieldSpecified = value
        End Set
    End Property

    '''<comentario>
    ''' energia interna per il recupero del sistema di emissione per acs in [kWh].
    '''</commento>
    <System.Xml.Serialization.XmlAttributeAttribute()> _
    Public Property ww_ds_z_si() As Double
        Get
            ' ww_ds_z_si is read and written on its own. Nothing here ties it to ww_e.
            Return Me.ww_ds_z_siField
        End Get
        Set(ByVal value As Double)
            Me.ww_ds_z_siField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()> _
    Public Property ww_ds_z_siSpecified() As Boolean
        Get
            Return Me.ww_ds_z_siFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.ww_ds_z_siFieldSpecified = value
        End Set
    End Property
End Class

End Namespace
