' Holds the smallest generator record, an infrared unit with only code, index, description and
' fuel as text properties. XmlSerializer maps these to same-named child elements, and the
' accessors just store and return their fields.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class generatore_infrarossi
    
    ''' <summary>
    ''' With no power or efficiency properties, any such element in input XML has no member to land
    ''' in, and XmlSerializer skips it instead of keeping it.
    ''' </summary>
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    '''<remarks/>
    Public Property codice_generatore() As String
        Get
            Return Me.codice_generatoreField
        End Get
        Set(ByVal value As String)
            Me.codice_generatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property indice() As String
        Get
            Return Me.indiceField
        End Get
        Set(ByVal value As String)
            Me.indiceField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property descrizione() As String
        Get
            Return Me.descrizioneField
        End Get
        Set(ByVal value As String)
            Me.descrizioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property combustibile() As String
        Get
            Return Me.combustibileField
        End Get
        Set(ByVal value As String)
            ' No check is made on the fuel text.
            Me.combustibileField = value
        End Set
    End Property
End Class

End Namespace
