' Carries four Integer codes that XmlSerializer writes as attributes of the capacitaTermica
' element under zonaType. None of them is optional, so each is written even when left at 0. The
' codes are stored as given, with no check against any list of allowed values.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class capacitaTermicaType
    Inherits Object
    
    ''' <summary>
    ''' Reading an element that lacks one of these attributes leaves the matching field at 0, which
    ''' cannot be told apart from an explicit 0.
    ''' </summary>
    Private tipoIntonacoField As Integer
    
    Private tipoIsolamentoField As Integer
    
    Private tipoPareteEsternaField As Integer
    
    Private tipoRivestimentoPavimentoField As Integer
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoIntonaco() As Integer
        Get
            Return Me.tipoIntonacoField
        End Get
        Set
            Me.tipoIntonacoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoIsolamento() As Integer
        Get
            Return Me.tipoIsolamentoField
        End Get
        Set
            Me.tipoIsolamentoField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoPareteEsterna() As Integer
        Get
            Return Me.tipoPareteEsternaField
        End Get
        Set
            Me.tipoPareteEsternaField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoRivestimentoPavimento() As Integer
        Get
            Return Me.tipoRivestimentoPavimentoField
        End Get
        Set
            Me.tipoRivestimentoPavimentoField = value
        End Set
    End Property
End Class


End Namespace
