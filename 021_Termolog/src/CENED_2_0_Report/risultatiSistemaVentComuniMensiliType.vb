' Adds a month number and two optional Double attributes to the shared system attributes. The
' XmlInclude entries let XmlSerializer handle risultatiSistemaTraspMensiliType and
' risultatiSistemaVentMensiliType wherever this type is declared.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml"),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaTraspMensiliType)),  _
 System.Xml.Serialization.XmlIncludeAttribute(GetType(risultatiSistemaVentMensiliType))>  _
Partial Public Class risultatiSistemaVentComuniMensiliType
    Inherits risultatiSistemaComuniType
    
    ''' <summary>
    ''' mese has no Specified flag, so it is always written, as mese="0" when unset.
    ''' risultatiSistemaTraspMensiliType inherits this field rather than declaring its own.
    ''' </summary>
    Private meseField As Integer
    
    Private w_v_dField As Double
    
    Private w_v_dFieldSpecified As Boolean
    
    Private delta_th_d1Field As Double
    
    Private delta_th_d1FieldSpecified As Boolean
    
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
    Public Property w_v_d() As Double
        Get
            ' w_v_d here and w_v_d1 inherited from risultatiSistemaComuniType are distinct
            ' attributes with separate flags, so both can appear on one element with different
            ' values.
            Return Me.w_v_dField
        End Get
        Set
            Me.w_v_dField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property w_v_dSpecified() As Boolean
        Get
            Return Me.w_v_dFieldSpecified
        End Get
        Set
            Me.w_v_dFieldSpecified = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property delta_th_d1() As Double
        Get
            ' delta_th_d1 is a separate attribute from the inherited delta_t_h_si. It is written
            ' only when delta_th_d1Specified is True.
            Return Me.delta_th_d1Field
        End Get
        Set
            Me.delta_th_d1Field = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property delta_th_d1Specified() As Boolean
        Get
            Return Me.delta_th_d1FieldSpecified
        End Get
        Set
            Me.delta_th_d1FieldSpecified = value
        End Set
    End Property
End Class
End Namespace
