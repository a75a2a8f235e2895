' Holds a mixed, ordered list of building elements. XmlSerializer maps each elemento_opaco,
' elemento_trasparente_doppio or elemento_trasparente_singolo child to an instance of the
' same-named class in Items, keeping document order.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class elementi
    
    Private itemsField() As Object
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("elemento_opaco", GetType(elemento_opaco)),  _
     System.Xml.Serialization.XmlElementAttribute("elemento_trasparente_doppio", GetType(elemento_trasparente_doppio)),  _
     System.Xml.Serialization.XmlElementAttribute("elemento_trasparente_singolo", GetType(elemento_trasparente_singolo))>  _
    Public Property Items() As Object()
        Get
            Return Me.itemsField
        End Get
        Set(ByVal value() As Object)
            ' Each object assigned must be one of those three types; XmlSerializer raises an error
            ' when writing any other type.
            Me.itemsField = value
        End Set
    End Property
End Class

End Namespace
