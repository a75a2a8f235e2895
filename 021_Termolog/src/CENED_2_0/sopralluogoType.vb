' Maps the sopralluogoType element to and from XML with XmlSerializer. Each of the three
' properties is an always-written attribute over a private field, with no validation.
Option Strict Off
Option Explicit On

Imports Termolog
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_2_0
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class sopralluogoType
        
        ''' <summary>
        ''' No Specified partner, so this is always written, as 0 when unset.
        ''' </summary>
        Private idSopralluogoField As Integer
        
        Private dataSopralluogoField As Date
        
        Private descrizioneSopralluogoField As String
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property idSopralluogo() As Integer
            Get
                Return Me.idSopralluogoField
            End Get
            Set
                Me.idSopralluogoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' DataType "date" writes only the calendar day, with no time. A value with time 14:30
        ''' reads back at midnight, and an unset Date is written as 0001-01-01.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute(DataType:="date")>  _
        Public Property dataSopralluogo() As Date
            Get
                Return Me.dataSopralluogoField
            End Get
            Set
                Me.dataSopralluogoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Omitted from the output when Nothing.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property descrizioneSopralluogo() As String
            Get
                Return Me.descrizioneSopralluogoField
            End Get
            Set
                Me.descrizioneSopralluogoField = value
            End Set
        End Property
    End Class
    
End Namespace
