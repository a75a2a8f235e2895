' Describes one portata reference in an ambienteType's portate list; XmlSerializer maps all of it
' to attributes. rifPortate is the only value that is always written. The other six values, two
' Booleans and four Integers, each have a Specified flag that gates output and records presence on
' input. The Integers are stored as given, and nothing here checks them against any other record
' in the document.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class rifPortataType
    Inherits Object
    
    ''' <summary>
    ''' Always written, so a missing rifPortate attribute on input reads as 0.
    ''' </summary>
    Private rifPortateField As Integer
    
    Private rifAmbienteConfinanteField As Integer
    
    ''' <summary>
    ''' Example: rifAmbienteConfinante = 7 with this flag False serializes no attribute, so a round
    ''' trip gives back 0 and False. Set both to keep the 7.
    ''' </summary>
    Private rifAmbienteConfinanteFieldSpecified As Boolean
    
    Private ventilazioneMinimaField As Boolean
    
    ''' <summary>
    ''' Together with ventilazioneMinima this gives three cases: omitted, false, or true. A value of
    ''' False with the flag True is still written, as false.
    ''' </summary>
    Private ventilazioneMinimaFieldSpecified As Boolean
    
    Private ventilazioneMinimaRafField As Boolean
    
    ''' <summary>
    ''' Independent of the ventilazioneMinima flag, so either Boolean can be present without the
    ''' other.
    ''' </summary>
    Private ventilazioneMinimaRafFieldSpecified As Boolean
    
    Private rifZonaSistemaRiscField As Integer
    
    ''' <summary>
    ''' Each of the three rifZonaSistema values has its own flag, so any subset of them may be
    ''' written. Setting one flag does not affect the others.
    ''' </summary>
    Private rifZonaSistemaRiscFieldSpecified As Boolean
    
    Private rifZonaSistemaVentField As Integer
    
    Private rifZonaSistemaVentFieldSpecified As Boolean
    
    Private rifZonaSistemaRafField As Integer
    
    Private rifZonaSistemaRafFieldSpecified As Boolean
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifPortate() As Integer
        Get
            Return Me.rifPortateField
        End Get
        Set
            Me.rifPortateField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifAmbienteConfinante() As Integer
        Get
            Return Me.rifAmbienteConfinanteField
        End Get
        Set
            Me.rifAmbienteConfinanteField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag out of the document. It exists only so that XmlSerializer can
    ''' decide whether rifAmbienteConfinante is emitted.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifAmbienteConfinanteSpecified() As Boolean
        Get
            Return Me.rifAmbienteConfinanteFieldSpecified
        End Get
        Set
            Me.rifAmbienteConfinanteFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ventilazioneMinima() As Boolean
        Get
            Return Me.ventilazioneMinimaField
        End Get
        Set
            Me.ventilazioneMinimaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ventilazioneMinimaSpecified() As Boolean
        Get
            Return Me.ventilazioneMinimaFieldSpecified
        End Get
        Set
            Me.ventilazioneMinimaFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property ventilazioneMinimaRaf() As Boolean
        Get
            Return Me.ventilazioneMinimaRafField
        End Get
        Set
            Me.ventilazioneMinimaRafField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property ventilazioneMinimaRafSpecified() As Boolean
        Get
            Return Me.ventilazioneMinimaRafFieldSpecified
        End Get
        Set
            Me.ventilazioneMinimaRafFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' The number is serialized only when rifZonaSistemaRiscSpecified is True; otherwise the
    ''' attribute is missing and reads back as 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifZonaSistemaRisc() As Integer
        Get
            Return Me.rifZonaSistemaRiscField
        End Get
        Set
            Me.rifZonaSistemaRiscField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifZonaSistemaRiscSpecified() As Boolean
        Get
            Return Me.rifZonaSistemaRiscFieldSpecified
        End Get
        Set
            Me.rifZonaSistemaRiscFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifZonaSistemaVent() As Integer
        Get
            Return Me.rifZonaSistemaVentField
        End Get
        Set
            Me.rifZonaSistemaVentField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifZonaSistemaVentSpecified() As Boolean
        Get
            Return Me.rifZonaSistemaVentFieldSpecified
        End Get
        Set
            Me.rifZonaSistemaVentFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Same gating as the other rifZonaSistema values. A reader that ignores
    ''' rifZonaSistemaRafSpecified cannot tell an absent reference from an explicit 0.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property rifZonaSistemaRaf() As Integer
        Get
            Return Me.rifZonaSistemaRafField
        End Get
        Set
            Me.rifZonaSistemaRafField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property rifZonaSistemaRafSpecified() As Boolean
        Get
            Return Me.rifZonaSistemaRafFieldSpecified
        End Get
        Set
            Me.rifZonaSistemaRafFieldSpecified = value
        End Set
    End Property
End Class


End Namespace
