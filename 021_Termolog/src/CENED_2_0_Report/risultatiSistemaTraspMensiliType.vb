' Extends risultatiSistemaVentComuniMensiliType with two optional Double attributes, et_i and
' wt_i, each written only when its Specified flag is True. It inherits mese, w_v_d, delta_th_d1
' and the shared system attributes, so one element carries them all.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiSistemaTraspMensiliType
    Inherits risultatiSistemaVentComuniMensiliType
    
    ''' <summary>
    ''' Starts at 0 with its flag False, so a new record writes neither et_i nor wt_i until each
    ''' value is set and flagged.
    ''' </summary>
    Private et_iField As Double
    
    Private et_iFieldSpecified As Boolean
    
    Private wt_iField As Double
    
    Private wt_iFieldSpecified As Boolean
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property et_i() As Double
        Get
            Return Me.et_iField
        End Get
        Set
            Me.et_iField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property et_iSpecified() As Boolean
        Get
            Return Me.et_iFieldSpecified
        End Get
        Set
            ' XmlSerializer sets this to True when et_i is read. Code that builds records must set
            ' it itself, because the et_i setter does not.
            Me.et_iFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wt_i() As Double
        Get
            Return Me.wt_iField
        End Get
        Set
            Me.wt_iField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wt_iSpecified() As Boolean
        Get
            Return Me.wt_iFieldSpecified
        End Get
        Set
            Me.wt_iFieldSpecified = value
        End Set
    End Property
End Class
End Namespace
