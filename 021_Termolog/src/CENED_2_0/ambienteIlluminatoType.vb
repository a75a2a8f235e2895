' Holds the data of one lit space as a plain object that XmlSerializer maps to and from XML. The
' serramentoType array becomes a wrapped list of serramento child elements, and every other value
' becomes an attribute of the element. Each optional attribute is paired with a Boolean Specified
' field, which decides whether the attribute is written and records whether it was read. Values
' without such a field are always written, so an unset Integer or Double goes out as 0. No member
' checks or computes anything, so any rule on the values must be kept by the calling code.
Option Strict Off
Option Explicit On

Namespace CENED_2_0
''' <summary>
''' DesignerCategory keeps the class in the code editor, and DebuggerStepThrough makes the debugger
''' step over the accessors. Serializable allows runtime serialization of the private fields, and
''' XmlType places the type in the same schema namespace as every other type in this namespace.
''' </summary>
<System.ComponentModel.DesignerCategoryAttribute("code"),  _
 System.Diagnostics.DebuggerStepThroughAttribute(),  _
 System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
 System.SerializableAttribute(),  _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
Public Class ambienteIlluminatoType
    Inherits Object
    
    ''' <summary>
    ''' The array is stored and returned by reference. The property neither copies it nor guards
    ''' against Nothing, so a caller who changes its elements changes this object too.
    ''' </summary>
    Private serramentiField() As serramentoType
    
    Private idField As Integer
    
    Private superficieUtileField As Double
    
    Private tipoAmbienteField As Integer
    
    Private wn_puntoField As Double
    
    ''' <summary>
    ''' Pairs with wn_punto. XmlSerializer emits the wn_punto attribute only while this is True, and
    ''' sets it to True when the attribute is present on input. Setting wn_punto alone, e.g. to
    ''' 12.5, leaves this False, and the 12.5 is dropped on output.
    ''' </summary>
    Private wn_puntoFieldSpecified As Boolean
    
    Private tipoIlluminazioneField As Integer
    
    Private tipoControlloIlluminazioneArtificialeField As Integer
    
    Private tipoSistemaControlloPresenzaField As Integer
    
    Private accensioneContemporaneaApparecchiField As Boolean
    
    Private taoD65Field As Double
    
    Private taoD65FieldSpecified As Boolean
    
    Private tipoVetroField As Integer
    
    Private tipoVetroFieldSpecified As Boolean
    
    Private trattamentoBassoEmissivoField As Boolean
    
    Private trattamentoBassoEmissivoFieldSpecified As Boolean
    
    Private nomeField As String
    
    ''' <summary>
    ''' Written as a serramenti element that wraps one serramento child per item. A Nothing array
    ''' writes no wrapper, and IsNullable False makes null items be skipped rather than written as
    ''' nil.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItemAttribute("serramento", IsNullable:=false)>  _
    Public Property serramenti() As serramentoType()
        Get
            Return Me.serramentiField
        End Get
        Set
            Me.serramentiField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Integer attributes such as id have no Specified flag, so 0 is written when unset. Attribute
    ''' text that is not a valid integer makes XmlSerializer fail the whole read.
    ''' </summary>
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
    Public Property superficieUtile() As Double
        Get
            Return Me.superficieUtileField
        End Get
        Set
            Me.superficieUtileField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoAmbiente() As Integer
        Get
            Return Me.tipoAmbienteField
        End Get
        Set
            Me.tipoAmbienteField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property wn_punto() As Double
        Get
            Return Me.wn_puntoField
        End Get
        Set
            Me.wn_puntoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML; it serves only as bookkeeping for the
    ''' optional wn_punto attribute.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property wn_puntoSpecified() As Boolean
        Get
            Return Me.wn_puntoFieldSpecified
        End Get
        Set
            Me.wn_puntoFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoIlluminazione() As Integer
        Get
            Return Me.tipoIlluminazioneField
        End Get
        Set
            Me.tipoIlluminazioneField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoControlloIlluminazioneArtificiale() As Integer
        Get
            Return Me.tipoControlloIlluminazioneArtificialeField
        End Get
        Set
            Me.tipoControlloIlluminazioneArtificialeField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoSistemaControlloPresenza() As Integer
        Get
            Return Me.tipoSistemaControlloPresenzaField
        End Get
        Set
            Me.tipoSistemaControlloPresenzaField = value
        End Set
    End Property
    
    ''' <summary>
    ''' This Boolean has no Specified partner, so it is always written, as false when never set.
    ''' </summary>
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property accensioneContemporaneaApparecchi() As Boolean
        Get
            Return Me.accensioneContemporaneaApparecchiField
        End Get
        Set
            Me.accensioneContemporaneaApparecchiField = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property taoD65() As Double
        Get
            Return Me.taoD65Field
        End Get
        Set
            Me.taoD65Field = value
        End Set
    End Property
    
    ''' <summary>
    ''' Must be set to True together with taoD65 for the value to reach the output. After a read,
    ''' False means the attribute was absent and taoD65 holds 0.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property taoD65Specified() As Boolean
        Get
            Return Me.taoD65FieldSpecified
        End Get
        Set
            Me.taoD65FieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property tipoVetro() As Integer
        Get
            Return Me.tipoVetroField
        End Get
        Set
            Me.tipoVetroField = value
        End Set
    End Property
    
    ''' <summary>
    ''' Gates tipoVetro the same way. An assigned code stays in memory but is not serialized until
    ''' this flag is True.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property tipoVetroSpecified() As Boolean
        Get
            Return Me.tipoVetroFieldSpecified
        End Get
        Set
            Me.tipoVetroFieldSpecified = value
        End Set
    End Property
    
    <System.Xml.Serialization.XmlAttributeAttribute()>  _
    Public Property trattamentoBassoEmissivo() As Boolean
        Get
            Return Me.trattamentoBassoEmissivoField
        End Get
        Set
            Me.trattamentoBassoEmissivoField = value
        End Set
    End Property
    
    ''' <summary>
    ''' With an optional Boolean, this flag separates three cases: attribute absent, written as
    ''' false, or written as true.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnoreAttribute()>  _
    Public Property trattamentoBassoEmissivoSpecified() As Boolean
        Get
            Return Me.trattamentoBassoEmissivoFieldSpecified
        End Get
        Set
            Me.trattamentoBassoEmissivoFieldSpecified = value
        End Set
    End Property
    
    ''' <summary>
    ''' Nothing here means no nome attribute is written. A missing attribute reads back as Nothing
    ''' rather than as an empty string.
    ''' </summary>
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
