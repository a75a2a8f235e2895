' Serializable record holding two scalar values and a reference to a typeFattoriCorrezione object,
' whose content is handled by that type's own serialization. No member has a Specified flag, so
' eer and tipologia are always written and read back as 0 when absent from the document.
Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)> _
Partial Public Class typeMacchinaFrigorifera

    Private eerField As Decimal

    Private tipologiaField As Byte

    ''' <summary>
    ''' When Nothing, no fattoriCorrezione element is written, and it stays Nothing after reading a
    ''' document without one.
    ''' </summary>
    Private fattoriCorrezioneField As typeFattoriCorrezione

    ''' <remarks/>
    Public Property eer() As Decimal
        Get
            Return Me.eerField
        End Get
        Set(value As Decimal)
            Me.eerField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property tipologia() As Byte
        Get
            Return Me.tipologiaField
        End Get
        Set(value As Byte)
            Me.tipologiaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property fattoriCorrezione() As typeFattoriCorrezione
        Get
            Return Me.fattoriCorrezioneField
        End Get
        Set(value As typeFattoriCorrezione)
            Me.fattoriCorrezioneField = value
        End Set
    End Property
End Class
End Namespace
