' Holds one cogeneration unit record as seven string properties that XmlSerializer reads from and
' writes to same-named child elements of a root in no namespace. Every accessor only stores or
' returns its backing field, with no parsing, defaulting or validation, so the power and
' efficiency values stay exactly the text found in or assigned for the XML.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class cogenerazione
    
    ''' <summary>
    ''' Backing fields carry a Field suffix so the public properties own the element names. The
    ''' Serializable attribute makes binary formatters store these private fields by name, so
    ''' renaming one changes that stored form.
    ''' </summary>
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    Private potenza_elettrica_erogataField As String
    
    Private rendimento_elettricoField As String
    
    Private rendimento_termicoField As String
    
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
            Me.combustibileField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_elettrica_erogata() As String
        Get
            ' Yields Nothing when the element was missing on read. A Nothing value is then left
            ' out on write rather than becoming an empty element.
            Return Me.potenza_elettrica_erogataField
        End Get
        Set(ByVal value As String)
            Me.potenza_elettrica_erogataField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento_elettrico() As String
        Get
            Return Me.rendimento_elettricoField
        End Get
        Set(ByVal value As String)
            Me.rendimento_elettricoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento_termico() As String
        Get
            Return Me.rendimento_termicoField
        End Get
        Set(ByVal value As String)
            Me.rendimento_termicoField = value
        End Set
    End Property
End Class

End Namespace
