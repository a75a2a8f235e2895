' Groups the apparecchiature array with three optional attributes for XmlSerializer; the array is
' written as a wrapped list of apparecchiatura elements. tipoAttivita, g_v_per and gprimo_v_tot
' are each written only when their Specified flag is True. As a result, an instance with only the
' array set produces an element with no attributes.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class vaporeType
    Inherits Object
    
    ''' <summary>
    ''' The array is held by reference. Nothing omits the wrapper, while an empty array writes an
    ''' empty apparecchiature element.
    ''' </summary>
    Private apparecchiatureField() As apparecchiaturaType
    
    Private tipoAttivitaField As Integer
    
    ''' <summary>
    ''' Pairs with tipoAttivita. An assigned code is not serialized until this is True, and it is
    ''' set to True when the attribute is read.
    ''' </summary>
    Private tipoAttivitaFieldSpecified As Boolean
    
    Private g_v_perField As Double
    
    ''' <summary>
    ''' Gates g_v_per. For example, g_v_per = 2.5 with this False produces no attribute, and reading
    ''' that output back gives 0.
    ''' </summary>
    Private g_v_perFieldSpecified As Boolean
    
    Private gprimo_v_totField As Double
    
    ''' <summary>
    ''' Gates gprimo_v_tot on its own, independent of the g_v_per flag.
    ''' </summary>
    Private gprimo_v_totFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlArrayItemAttribute("apparecchiatura", IsNullable:=false)>  _
    Public Property apparecchiature() As apparecchiaturaType()
        Get
            Return Me.apparecchiatureField
        End Get
        Set
            Me.apparecchiatureField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoAttivita() As Integer
        Get
            Return Me.tipoAttivitaField
        End Get
        Set
            Me.tipoAttivitaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoAttivitaSpecified() As Boolean
        Get
            Return Me.tipoAttivitaFieldSpecified
        End Get
        Set
            Me.tipoAttivitaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property g_v_per() As Double
        Get
            Return Me.g_v_perField
        End Get
        Set
            Me.g_v_perField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property g_v_perSpecified() As Boolean
        Get
            Return Me.g_v_perFieldSpecified
        End Get
        Set
            Me.g_v_perFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property gprimo_v_tot() As Double
        Get
            Return Me.gprimo_v_totField
        End Get
        Set
            Me.gprimo_v_totField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property gprimo_v_totSpecified() As Boolean
        Get
            Return Me.gprimo_v_totFieldSpecified
        End Get
        Set
            Me.gprimo_v_totFieldSpecified = value
        End Set
    End Property
End Class


End Namespace
