' Represents one domestic hot-water generator with nine string properties that XmlSerializer maps
' to same-named child elements. Each accessor is a plain pass-through, so values such as
' efficiency and electric power remain unparsed text.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class generatore_acs
    
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    ''' <summary>
    ''' tipo_apparecchio sits between indice and descrizione. XmlSerializer normally writes elements
    ''' in declaration order, so moving properties may change the element sequence in output.
    ''' </summary>
    Private tipo_apparecchioField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    ''' <summary>
    ''' Efficiency is kept as text. A missing element leaves it Nothing, which callers must tell
    ''' apart from an empty string.
    ''' </summary>
    Private rendimentoField As String
    
    Private ubicazioneField As String
    
    Private tipo_bruciatoreField As String
    
    ''' <summary>
    ''' Uses the same element name as potenza_elettrica in generatore_ad_aria_calda, but the two
    ''' classes are unrelated types and share no values.
    ''' </summary>
    Private potenza_elettricaField As String
    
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
    Public Property tipo_apparecchio() As String
        Get
            Return Me.tipo_apparecchioField
        End Get
        Set(ByVal value As String)
            Me.tipo_apparecchioField = value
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
    Public Property rendimento() As String
        Get
            Return Me.rendimentoField
        End Get
        Set(ByVal value As String)
            Me.rendimentoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ubicazione() As String
        Get
            Return Me.ubicazioneField
        End Get
        Set(ByVal value As String)
            ' Any text is accepted, including Nothing; no list of allowed locations is checked
            ' here.
            Me.ubicazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property tipo_bruciatore() As String
        Get
            Return Me.tipo_bruciatoreField
        End Get
        Set(ByVal value As String)
            Me.tipo_bruciatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property potenza_elettrica() As String
        Get
            Return Me.potenza_elettricaField
        End Get
        Set(ByVal value As String)
            Me.potenza_elettricaField = value
        End Set
    End Property
End Class

End Namespace
