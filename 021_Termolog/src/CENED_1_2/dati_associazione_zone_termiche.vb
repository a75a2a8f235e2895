' Carries a thermal-zone association record as seven string properties that XmlSerializer reads
' from and writes to same-named child elements. No property looks up or checks its value against
' any other record, so keeping the strings consistent with the rest of the document is up to the
' code that fills this object.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class dati_associazione_zone_termiche
    
    ''' <summary>
    ''' Binary formatting through the Serializable attribute stores these private field names, while
    ''' the XML side uses only the property names. Renaming either kind of member therefore affects
    ''' a different stored form.
    ''' </summary>
    Private associazione_zona_termicaField As String
    
    Private subalternoField As String
    
    Private zona_termicaField As String
    
    Private ramificazioneField As String
    
    Private sistema_impiantisticoField As String
    
    ''' <summary>
    ''' Shares its element name with dati_centrale_termica.centrale_termica, but no link exists in
    ''' code: both are independent strings.
    ''' </summary>
    Private centrale_termicaField As String
    
    Private accumulo_centrale_termicaField As String
    
    '''<remarks/>
    Public Property associazione_zona_termica() As String
        Get
            Return Me.associazione_zona_termicaField
        End Get
        Set(ByVal value As String)
            ' The setter accepts any text, including Nothing. An empty string is written as an
            ' empty element, while Nothing leaves the element out.
            Me.associazione_zona_termicaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property subalterno() As String
        Get
            Return Me.subalternoField
        End Get
        Set(ByVal value As String)
            Me.subalternoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property zona_termica() As String
        Get
            Return Me.zona_termicaField
        End Get
        Set(ByVal value As String)
            Me.zona_termicaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ramificazione() As String
        Get
            Return Me.ramificazioneField
        End Get
        Set(ByVal value As String)
            Me.ramificazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property sistema_impiantistico() As String
        Get
            Return Me.sistema_impiantisticoField
        End Get
        Set(ByVal value As String)
            Me.sistema_impiantisticoField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property centrale_termica() As String
        Get
            Return Me.centrale_termicaField
        End Get
        Set(ByVal value As String)
            Me.centrale_termicaField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property accumulo_centrale_termica() As String
        Get
            Return Me.accumulo_centrale_termicaField
        End Get
        Set(ByVal value As String)
            Me.accumulo_centrale_termicaField = value
        End Set
    End Property
    

End Class

End Namespace
