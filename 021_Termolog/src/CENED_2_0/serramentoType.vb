' Holds one serramento item of ambienteIlluminatoType's serramenti list as two Integer attributes,
' and XmlSerializer writes both of them always, as 0 when unset.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class serramentoType
    Inherits Object
    
    Private idField As Integer
    
    ''' <summary>
    ''' Stored as given. No check links this number to any other record, so an unmatched value is
    ''' written and read without error.
    ''' </summary>
    Private rifDispersioneField As Integer
    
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
    Public Property rifDispersione() As Integer
        Get
            Return Me.rifDispersioneField
        End Get
        Set
            Me.rifDispersioneField = value
        End Set
    End Property
End Class


End Namespace
