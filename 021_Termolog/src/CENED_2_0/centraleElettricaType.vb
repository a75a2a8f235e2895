' Maps the centraleElettricaType element to and from XML through XmlSerializer. The eolico and
' generatori objects become child elements, and every other property becomes an attribute on the
' same element. Each property is a plain get/set over its private field, with no checks and no
' shared state, so values such as Nothing are stored exactly as given. Four of the integer
' attributes each have a Boolean ...Specified partner. The serializer reads that partner when
' writing and sets it when reading, so callers must keep each value and its flag in step.
Option Strict Off
Option Explicit On

Imports Termolog
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_2_0
    
    ''' <summary>
    ''' XmlType places this class's child elements in the schema namespace named here.
    ''' DebuggerStepThrough makes the debugger skip over the trivial accessors. Serializable lets
    ''' runtime formatters copy every private field, including the Specified flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class centraleElettricaType
        
        ''' <summary>
        ''' This field has no XmlAttribute, so it is written as a child element named eolico. When
        ''' it is Nothing, the serializer leaves the element out.
        ''' </summary>
        Private eolicoField As eolicoType
        
        ''' <summary>
        ''' Declared after eolico, so the generatori element is written after the eolico element in
        ''' the output.
        ''' </summary>
        Private generatoriField As generatoriCentraleElettricaType
        
        ''' <summary>
        ''' An Integer attribute with no Specified partner is always written, so an instance whose
        ''' id was never set still emits id="0".
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' This flag is always written, as "true" or "false", and defaults to False.
        ''' </summary>
        Private prioritaNormativaField As Boolean
        
        ''' <summary>
        ''' Written only while prioritaFotovoltaicoFieldSpecified is True. For example, after
        ''' prioritaFotovoltaico = 3 with the flag left False, the output has no
        ''' prioritaFotovoltaico attribute.
        ''' </summary>
        Private prioritaFotovoltaicoField As Integer
        
        ''' <summary>
        ''' The serializer sets this to True when it reads the prioritaFotovoltaico attribute. It
        ''' stays False when the attribute is absent, which lets callers tell a real 0 from a
        ''' missing value.
        ''' </summary>
        Private prioritaFotovoltaicoFieldSpecified As Boolean
        
        Private prioritaEolicoField As Integer
        
        Private prioritaEolicoFieldSpecified As Boolean
        
        Private prioritaCogenRenField As Integer
        
        Private prioritaCogenRenFieldSpecified As Boolean
        
        Private prioritaCogenNRenField As Integer
        
        Private prioritaCogenNRenFieldSpecified As Boolean
        
        ''' <summary>
        ''' A String attribute is left out when Nothing and written as an empty attribute when it is
        ''' "".
        ''' </summary>
        Private nomeField As String
        
        Public Property eolico() As eolicoType
            Get
                Return Me.eolicoField
            End Get
            Set
                Me.eolicoField = value
            End Set
        End Property
        
        Public Property generatori() As generatoriCentraleElettricaType
            Get
                Return Me.generatoriField
            End Get
            Set
                Me.generatoriField = value
            End Set
        End Property
        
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
        Public Property prioritaNormativa() As Boolean
            Get
                Return Me.prioritaNormativaField
            End Get
            Set
                Me.prioritaNormativaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property prioritaFotovoltaico() As Integer
            Get
                Return Me.prioritaFotovoltaicoField
            End Get
            Set
                Me.prioritaFotovoltaicoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer pairs it with
        ''' prioritaFotovoltaico only through the name suffix Specified, so renaming either property
        ''' breaks the link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property prioritaFotovoltaicoSpecified() As Boolean
            Get
                Return Me.prioritaFotovoltaicoFieldSpecified
            End Get
            Set
                Me.prioritaFotovoltaicoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property prioritaEolico() As Integer
            Get
                Return Me.prioritaEolicoField
            End Get
            Set
                Me.prioritaEolicoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property prioritaEolicoSpecified() As Boolean
            Get
                Return Me.prioritaEolicoFieldSpecified
            End Get
            Set
                Me.prioritaEolicoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property prioritaCogenRen() As Integer
            Get
                Return Me.prioritaCogenRenField
            End Get
            Set
                Me.prioritaCogenRenField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property prioritaCogenRenSpecified() As Boolean
            Get
                Return Me.prioritaCogenRenFieldSpecified
            End Get
            Set
                Me.prioritaCogenRenFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property prioritaCogenNRen() As Integer
            Get
                Return Me.prioritaCogenNRenField
            End Get
            Set
                Me.prioritaCogenNRenField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Same pattern as the other flags: setting prioritaCogenNRen does not set this flag, so
        ''' both must be assigned before serializing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property prioritaCogenNRenSpecified() As Boolean
            Get
                Return Me.prioritaCogenNRenFieldSpecified
            End Get
            Set
                Me.prioritaCogenNRenFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property
    End Class
    
End Namespace
