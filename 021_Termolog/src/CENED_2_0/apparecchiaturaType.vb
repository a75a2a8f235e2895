' Represents one apparecchiatura item in vaporeType's array, with every value mapped to an XML
' attribute by XmlSerializer. id, n, tipoApparecchiatura and f_g are always written, while g_v_p
' is written only when g_v_pSpecified is True.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class apparecchiaturaType
    Inherits Object
    
    Private idField As Integer
    
    Private nField As Integer
    
    Private tipoApparecchiaturaField As Integer
    
    Private g_v_pField As Double
    
    ''' <summary>
    ''' Pairs with g_v_p. Left False, the value stays in memory but is not serialized; after a read,
    ''' the flag tells whether the attribute was present.
    ''' </summary>
    Private g_v_pFieldSpecified As Boolean
    
    Private f_gField As Double
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
    
    ''' <summary>
    ''' No range is checked, so a zero or negative n is stored and written exactly as given.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property n() As Integer
        Get
            Return Me.nField
        End Get
        Set
            Me.nField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoApparecchiatura() As Integer
        Get
            Return Me.tipoApparecchiaturaField
        End Get
        Set
            Me.tipoApparecchiaturaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property g_v_p() As Double
        Get
            Return Me.g_v_pField
        End Get
        Set
            Me.g_v_pField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property g_v_pSpecified() As Boolean
        Get
            Return Me.g_v_pFieldSpecified
        End Get
        Set
            Me.g_v_pFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Lacks a Specified flag, so 0 is written when the value was never assigned.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property f_g() As Double
        Get
            Return Me.f_gField
        End Get
        Set
            Me.f_gField = value
        End Set
    End Property
End Class


End Namespace
