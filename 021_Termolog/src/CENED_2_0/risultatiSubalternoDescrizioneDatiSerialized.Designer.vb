Imports System
Imports System.Xml.Serialization

Namespace CENED_2_0
'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiSubalternoType
    Inherits risultatiComuniType
    
    Private zonaField() As risultatiZonaType
    
    Private risultatiMensiliField() As risultatiSubalternoMensiliType
    
    Private idField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("zona")>  _
    Public Property zona() As risultatiZonaType()
        Get
            Return Me.zonaField
        End Get
        Set
            Me.zonaField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSubalternoMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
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

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiGlobaliType
    Inherits risultatiComuniType
    
    Private subalternoField() As risultatiSubalternoType
    
    Private raggruppamentoField As risultatiRaggruppamentoType
    
    Private risultatiMensiliField() As risultatiGlobaliMensiliType
    
    Private w_fv_puntoField As Double
    
    Private w_fv_puntoFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("subalterno")>  _
    Public Property subalterno() As risultatiSubalternoType()
        Get
            Return Me.subalternoField
        End Get
        Set
            Me.subalternoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property raggruppamento() As risultatiRaggruppamentoType
        Get
            Return Me.raggruppamentoField
        End Get
        Set
            Me.raggruppamentoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiGlobaliMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_fv_punto() As Double
        Get
            Return Me.w_fv_puntoField
        End Get
        Set
            Me.w_fv_puntoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_fv_puntoSpecified() As Boolean
        Get
            Return Me.w_fv_puntoFieldSpecified
        End Get
        Set
            Me.w_fv_puntoFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiImpiantoType
    
    Private sistemiImpiantisticiField As risultatiSistemiImpiantisticiType
    
    Private centraliElettricheField As risultatiCentraliElettricheType
    
    Private centraliTermicheField() As risultatiCentraleTermicaType
    
    Private centraliFrigorifereField() As risultatiCentraleFrigoriferaType
    
    Private macchineUtaField() As risultatiMacchinaUtaType
    
    '''<remarks/>
    Public Property sistemiImpiantistici() As risultatiSistemiImpiantisticiType
        Get
            Return Me.sistemiImpiantisticiField
        End Get
        Set
            Me.sistemiImpiantisticiField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property centraliElettriche() As risultatiCentraliElettricheType
        Get
            Return Me.centraliElettricheField
        End Get
        Set
            Me.centraliElettricheField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("centraleTermica", IsNullable:=false)>  _
    Public Property centraliTermiche() As risultatiCentraleTermicaType()
        Get
            Return Me.centraliTermicheField
        End Get
        Set
            Me.centraliTermicheField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("centraleFrigorifera", IsNullable:=false)>  _
    Public Property centraliFrigorifere() As risultatiCentraleFrigoriferaType()
        Get
            Return Me.centraliFrigorifereField
        End Get
        Set
            Me.centraliFrigorifereField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("risultatiMacchinaUta", IsNullable:=false)>  _
    Public Property macchineUta() As risultatiMacchinaUtaType()
        Get
            Return Me.macchineUtaField
        End Get
        Set
            Me.macchineUtaField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiSistemiImpiantisticiType
    
    Private sistemiAcsField() As risultatiSistemaType
    
    Private sistemiRiscField() As risultatiSistemaRiscType
    
    Private sistemiVentField() As risultatiSistemaVentType
    
    Private sistemiRafField() As risultatiSistemaRafType
    
    Private sistemiTraspField() As risultatiSistemaTraspType
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
    Public Property sistemiAcs() As risultatiSistemaType()
        Get
            Return Me.sistemiAcsField
        End Get
        Set
            Me.sistemiAcsField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
    Public Property sistemiRisc() As risultatiSistemaRiscType()
        Get
            Return Me.sistemiRiscField
        End Get
        Set
            Me.sistemiRiscField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
    Public Property sistemiVent() As risultatiSistemaVentType()
        Get
            Return Me.sistemiVentField
        End Get
        Set
            Me.sistemiVentField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
    Public Property sistemiRaf() As risultatiSistemaRafType()
        Get
            Return Me.sistemiRafField
        End Get
        Set
            Me.sistemiRafField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("sistema", IsNullable:=false)>  _
    Public Property sistemiTrasp() As risultatiSistemaTraspType()
        Get
            Return Me.sistemiTraspField
        End Get
        Set
            Me.sistemiTraspField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiSistemaTraspType
    
    Private risultatiMensiliField() As risultatiSistemaTraspMensiliType
    
    Private idField As Integer
    
    Private wt_puntoField As Double
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSistemaTraspMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wt_punto() As Double
        Get
            Return Me.wt_puntoField
        End Get
        Set
            Me.wt_puntoField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiCentraleElettricaType
    
    Private generatoriField As risultatiCentraleElettricaTypeGeneratori
    
    Private risultatiMensiliField() As risultatiCentraleElettricaMensiliType
    
    Private idField As Integer
    
    Private e_el_exp_yField As Double
    
    Private e_el_exp_yFieldSpecified As Boolean
    
    Private tipologiaEnergiaEsportataField As String
    
    '''<remarks/>
    Public Property generatori() As risultatiCentraleElettricaTypeGeneratori
        Get
            Return Me.generatoriField
        End Get
        Set
            Me.generatoriField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiCentraleElettricaMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property e_el_exp_y() As Double
        Get
            Return Me.e_el_exp_yField
        End Get
        Set
            Me.e_el_exp_yField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property e_el_exp_ySpecified() As Boolean
        Get
            Return Me.e_el_exp_yFieldSpecified
        End Get
        Set
            Me.e_el_exp_yFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipologiaEnergiaEsportata() As String
        Get
            Return Me.tipologiaEnergiaEsportataField
        End Get
        Set
            Me.tipologiaEnergiaEsportataField = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiFotovoltaicoType
    
    Private risultatiMensiliField() As risultatiFotovoltaicoMensiliType
    
    Private idField As Integer
    
    Private w_fv_puntoField As Double
    
    Private w_fv_puntoFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiFotovoltaicoMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_fv_punto() As Double
        Get
            Return Me.w_fv_puntoField
        End Get
        Set
            Me.w_fv_puntoField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_fv_puntoSpecified() As Boolean
        Get
            Return Me.w_fv_puntoFieldSpecified
        End Get
        Set
            Me.w_fv_puntoFieldSpecified = value
        End Set
    End Property
End Class

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/calcolo")>  _
Partial Public Class risultatiFotovoltaicoMensiliType
    
    Private meseField As Integer
    
    Private w_fv_gn_outField As Double
    
    Private w_fv_gn_outFieldSpecified As Boolean
    
    Private h_t_fvField As Double
    
    Private h_t_fvFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property mese() As Integer
        Get
            Return Me.meseField
        End Get
        Set
            Me.meseField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property w_fv_gn_out() As Double
        Get
            Return Me.w_fv_gn_outField
        End Get
        Set
            Me.w_fv_gn_outField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_fv_gn_outSpecified() As Boolean
        Get
            Return Me.w_fv_gn_outFieldSpecified
        End Get
        Set
            Me.w_fv_gn_outFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property h_t_fv() As Double
        Get
            Return Me.h_t_fvField
        End Get
        Set
            Me.h_t_fvField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property h_t_fvSpecified() As Boolean
        Get
            Return Me.h_t_fvFieldSpecified
        End Get
        Set
            Me.h_t_fvFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
