Namespace CENED_2_0_Report
<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiGlobaliType
    Inherits risultatiComuniType

    Private subalternoField() As risultatiSubalternoType
    Private raggruppamentoField As risultatiRaggruppamentoType
    Private risultatiMensiliField() As risultatiGlobaliMensiliType
    Private w_fv_puntoField As Double
    Private w_fv_puntoFieldSpecified As Boolean

    <System.Xml.Serialization.XmlElementAttribute("subalterno")>
    Public Property subalterno() As risultatiSubalternoType()
        Get
            Return Me.subalternoField
        End Get
        Set(ByVal value() As risultatiSubalternoType)
            Me.subalternoField = value
        End Set
    End Property

    Public Property raggruppamento() As risultatiRaggruppamentoType
        Get
            Return Me.raggruppamentoField
        End Get
        Set(ByVal value As risultatiRaggruppamentoType)
            Me.raggruppamentoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiGlobaliMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(ByVal value() As risultatiGlobaliMensiliType)
            Me.risultatiMensiliField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlAttributeAttribute()>
    Public Property w_fv_punto() As Double
        Get
            Return Me.w_fv_puntoField
        End Get
        Set(ByVal value As Double)
            Me.w_fv_puntoField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnoreAttribute()>
    Public Property w_fv_puntoSpecified() As Boolean
        Get
            Return Me.w_fv_puntoFieldSpecified
        End Get
        Set(ByVal value As Boolean)
            Me.w_fv_puntoFieldSpecified = value
        End Set
    End Property
End Class

<System.SerializableAttribute(),
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
 System.Diagnostics.DebuggerStepThroughAttribute(),
 System.ComponentModel.DesignerCategoryAttribute("code"),
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.finlombarda.it/cened2/engine/report/xml")>
Public Class risultatiSubalternoType
    Inherits risultatiComuniType

    Private zonaField() As risultatiZonaType
    Private risultatiMensiliField() As risultatiSubalternoMensiliType
    Private idField As Integer

    <System.Xml.Serialization.XmlElementAttribute("zona")>
    Public Property zona() As risultatiZonaType()
        Get
            Return Me.zonaField
        End Get
        Set(ByVal value() As risultatiZonaType)
            Me.zonaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>
    Public Property risultatiMensili() As risultatiSubalternoMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set(ByVal value() As risultatiSubalternoMensiliType)
            Me.risultatiMensiliField = value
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
End Class


End Namespace
