' Stores one warm-air generator record as nine text properties that XmlSerializer reads and writes
' under same-named child elements, with no conversion or validation in any accessor.
Imports System.Xml

Namespace CENED_1_2
''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "2.0.50727.3038"),  _
 System.SerializableAttribute(),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=true),  _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="", IsNullable:=false)>  _
Public Class generatore_ad_aria_calda
    
    Private codice_generatoreField As String
    
    Private indiceField As String
    
    Private descrizioneField As String
    
    Private combustibileField As String
    
    ''' <summary>
    ''' Thermal and electric power are both strings with no unit attached; the class does not
    ''' compare or combine them.
    ''' </summary>
    Private potenza_termica_nominaleField As String
    
    Private potenza_elettricaField As String
    
    ''' <summary>
    ''' tipo_generatore is free text. Nothing limits it to a set of values, and its value does not
    ''' change which other properties are used.
    ''' </summary>
    Private tipo_generatoreField As String
    
    Private ubicazioneField As String
    
    ''' <summary>
    ''' A single efficiency string, unlike the rendimento_max and rendimento_min pair in
    ''' generatore_condensazione_multistadio.
    ''' </summary>
    Private rendimentoField As String
    
    '''<remarks/>
    Public Property codice_generatore() As String
        Get
            ' The getter yields Nothing for a record read without this element, so a missing code
            ' stays distinguishable from an empty one.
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
    Public Property potenza_termica_nominale() As String
        Get
            Return Me.potenza_termica_nominaleField
        End Get
        Set(ByVal value As String)
            Me.potenza_termica_nominaleField = value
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
    
    '''<remarks/>
    Public Property tipo_generatore() As String
        Get
            Return Me.tipo_generatoreField
        End Get
        Set(ByVal value As String)
            Me.tipo_generatoreField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property ubicazione() As String
        Get
            Return Me.ubicazioneField
        End Get
        Set(ByVal value As String)
            Me.ubicazioneField = value
        End Set
    End Property
    
    '''<remarks/>
    Public Property rendimento() As String
        Get
            Return Me.rendimentoField
        End Get
        Set(ByVal value As String)
            ' The setter stores the string as passed; assigning Nothing drops the element from the
            ' next serialized output.
            Me.rendimentoField = value
        End Set
    End Property
End Class

End Namespace
