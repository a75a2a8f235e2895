' Holds one space record for XmlSerializer. The portate array becomes a wrapped list of portata
' elements of rifPortataType, while id, tipoAmbiente, area, i_s and nome become attributes. Only
' i_s is optional, through i_sSpecified; the other value attributes are always written.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class ambienteType
    Inherits Object
    
    Private portateField() As rifPortataType
    
    Private idField As Integer
    
    Private tipoAmbienteField As Integer
    
    Private areaField As Double
    
    Private i_sField As Double
    
    ''' <summary>
    ''' Must be set True alongside i_s. For example, i_s = 0.5 with this flag still False writes no
    ''' i_s attribute, and a round trip returns 0.
    ''' </summary>
    Private i_sFieldSpecified As Boolean
    
    Private nomeField As String
    
    ''' <summary>
    ''' The array is kept by reference without copying. Nothing omits the portate wrapper, and null
    ''' items are skipped.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("portata", IsNullable:=false)>  _
    Public Property portate() As rifPortataType()
        Get
            Return Me.portateField
        End Get
        Set
            Me.portateField = value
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
    Public Property tipoAmbiente() As Integer
        Get
            Return Me.tipoAmbienteField
        End Get
        Set
            Me.tipoAmbienteField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlSerializer writes Double values in invariant-culture form, so 12.5 appears as 12.5
    ''' whatever the machine's regional settings are. No sign or range check is made.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property area() As Double
        Get
            Return Me.areaField
        End Get
        Set
            Me.areaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property i_s() As Double
        Get
            Return Me.i_sField
        End Get
        Set
            Me.i_sField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property i_sSpecified() As Boolean
        Get
            Return Me.i_sFieldSpecified
        End Get
        Set
            Me.i_sFieldSpecified = value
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
End Class


End Namespace
