' Holds five Double measures of a zone, which XmlSerializer writes as attributes of the geometria
' element inside zonaType. All five are always written, as 0 when unset, and no relation between
' them is enforced.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class geometriaZonaType
    Inherits Object
    
    ''' <summary>
    ''' Each value is an independent field. Nothing derives volumeNetto from altezzaMediaNetta and
    ''' superficieUtile, or checks that a net value stays at or below its gross counterpart, so
    ''' callers must keep them consistent.
    ''' </summary>
    Private altezzaMediaNettaField As Double
    
    Private superficieUtileField As Double
    
    Private superficieLordaField As Double
    
    Private volumeNettoField As Double
    
    Private volumeLordoField As Double
    
    ''' <summary>
    ''' Special Double values pass straight through: NaN is written as NaN and positive infinity as
    ''' INF, following the XML schema number format.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property altezzaMediaNetta() As Double
        Get
            Return Me.altezzaMediaNettaField
        End Get
        Set
            Me.altezzaMediaNettaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property superficieUtile() As Double
        Get
            Return Me.superficieUtileField
        End Get
        Set
            Me.superficieUtileField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property superficieLorda() As Double
        Get
            Return Me.superficieLordaField
        End Get
        Set
            Me.superficieLordaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property volumeNetto() As Double
        Get
            Return Me.volumeNettoField
        End Get
        Set
            Me.volumeNettoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property volumeLordo() As Double
        Get
            Return Me.volumeLordoField
        End Get
        Set
            Me.volumeLordoField = value
        End Set
    End Property
End Class


End Namespace
