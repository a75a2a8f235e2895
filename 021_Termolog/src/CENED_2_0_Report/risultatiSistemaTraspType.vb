' Groups the monthly records of one system under an integer id. Each array item is written as its
' own risultatiMensili child element with no wrapping element, and id is written as an attribute.
Imports System.Xml.Serialization

Namespace CENED_2_0_Report

'''<remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.finlombarda.it/cened2/engine/report/xml")>  _
Partial Public Class risultatiSistemaTraspType
    
    ''' <summary>
    ''' Starts as Nothing. XmlSerializer writes no risultatiMensili elements for a Nothing array,
    ''' and the array's order is the order the elements are written in.
    ''' </summary>
    Private risultatiMensiliField() As risultatiSistemaTraspMensiliType
    
    ''' <summary>
    ''' id has no Specified flag, so it is always written, as id="0" if never set.
    ''' </summary>
    Private idField As Integer
    
    '''<remarks/>
    <System.Xml.Serialization.XmlElementAttribute("risultatiMensili")>  _
    Public Property risultatiMensili() As risultatiSistemaTraspMensiliType()
        Get
            Return Me.risultatiMensiliField
        End Get
        Set
            Me.risultatiMensiliField = value
        End Set
    End Property
    
    '''<remarks/>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property id() As Integer
        Get
            Return Me.idField
        End Get
        Set
            Me.idField = value
        End Set
    End Property
End Class
End Namespace
