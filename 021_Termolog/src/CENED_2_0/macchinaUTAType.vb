' Maps the macchinaUTAType element to and from XML with XmlSerializer. Every property is an
' attribute, and each accessor is a plain get/set over its private field. id is the only numeric
' attribute with no ...Specified partner. The other integers and doubles appear in the output only
' when their flag is True, and the serializer sets that flag when it reads them. A new instance
' therefore serializes to an element carrying only id="0", because nome is Nothing and is left
' out.
Option Strict Off
Option Explicit On

Imports Termolog
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_2_0
    
    ''' <summary>
    ''' XmlType ties the type to the schema namespace declared here. DebuggerStepThrough makes the
    ''' debugger skip the accessors. Serializable lets runtime formatters copy every private field,
    ''' including the flags.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class macchinaUTAType
        
        ''' <summary>
        ''' The only numeric attribute written unconditionally, with a default of 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' The four rif* integers are independent optional attributes. No code here requires one,
        ''' forbids combinations, or checks that a stored number matches anything.
        ''' </summary>
        Private rifCentraleFrigoriferaField As Integer
        
        ''' <summary>
        ''' The serializer sets this to True when rifCentraleFrigorifera is present in the input.
        ''' When absent, the value reads as 0 with this flag False.
        ''' </summary>
        Private rifCentraleFrigoriferaFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional. It is emitted only while rifCentraleTermicaFieldSpecified is True.
        ''' </summary>
        Private rifCentraleTermicaField As Integer
        
        Private rifCentraleTermicaFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional, paired with rifSistemaRafFieldSpecified.
        ''' </summary>
        Private rifSistemaRafField As Integer
        
        Private rifSistemaRafFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional, paired with rifSistemaRiscFieldSpecified.
        ''' </summary>
        Private rifSistemaRiscField As Integer
        
        Private rifSistemaRiscFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional Integer, paired with batteriaFieldSpecified; no range check is applied.
        ''' </summary>
        Private batteriaField As Integer
        
        Private batteriaFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional Integer, paired with tipoUmidificazioneFieldSpecified.
        ''' </summary>
        Private tipoUmidificazioneField As Integer
        
        Private tipoUmidificazioneFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional Double, written in XmlConvert's culture-independent form. For example, 0.75 is
        ''' written as "0.75", and input using a comma decimal separator fails to deserialize.
        ''' </summary>
        Private gh2oField As Double
        
        Private gh2oFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional Double, paired with wdrFieldSpecified.
        ''' </summary>
        Private wdrField As Double
        
        Private wdrFieldSpecified As Boolean
        
        ''' <summary>
        ''' Optional Double, paired with windFieldSpecified. It is independent of wdr.
        ''' </summary>
        Private windField As Double
        
        Private windFieldSpecified As Boolean
        
        ''' <summary>
        ''' A String attribute, omitted when Nothing and written as empty when "".
        ''' </summary>
        Private nomeField As String
        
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
        Public Property rifCentraleFrigorifera() As Integer
            Get
                Return Me.rifCentraleFrigoriferaField
            End Get
            Set
                Me.rifCentraleFrigoriferaField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer matches it to
        ''' rifCentraleFrigorifera by the Specified name suffix alone.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifCentraleFrigoriferaSpecified() As Boolean
            Get
                Return Me.rifCentraleFrigoriferaFieldSpecified
            End Get
            Set
                Me.rifCentraleFrigoriferaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifCentraleTermica() As Integer
            Get
                Return Me.rifCentraleTermicaField
            End Get
            Set
                Me.rifCentraleTermicaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifCentraleTermicaSpecified() As Boolean
            Get
                Return Me.rifCentraleTermicaFieldSpecified
            End Get
            Set
                Me.rifCentraleTermicaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifSistemaRaf() As Integer
            Get
                Return Me.rifSistemaRafField
            End Get
            Set
                Me.rifSistemaRafField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifSistemaRafSpecified() As Boolean
            Get
                Return Me.rifSistemaRafFieldSpecified
            End Get
            Set
                Me.rifSistemaRafFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifSistemaRisc() As Integer
            Get
                Return Me.rifSistemaRiscField
            End Get
            Set
                Me.rifSistemaRiscField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifSistemaRiscSpecified() As Boolean
            Get
                Return Me.rifSistemaRiscFieldSpecified
            End Get
            Set
                Me.rifSistemaRiscFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property batteria() As Integer
            Get
                Return Me.batteriaField
            End Get
            Set
                Me.batteriaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property batteriaSpecified() As Boolean
            Get
                Return Me.batteriaFieldSpecified
            End Get
            Set
                Me.batteriaFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoUmidificazione() As Integer
            Get
                Return Me.tipoUmidificazioneField
            End Get
            Set
                Me.tipoUmidificazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property tipoUmidificazioneSpecified() As Boolean
            Get
                Return Me.tipoUmidificazioneFieldSpecified
            End Get
            Set
                Me.tipoUmidificazioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property gh2o() As Double
            Get
                Return Me.gh2oField
            End Get
            Set
                Me.gh2oField = value
            End Set
        End Property
        
        ''' <summary>
        ''' Setting gh2o to 3.2 without setting this flag to True leaves gh2o out of the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property gh2oSpecified() As Boolean
            Get
                Return Me.gh2oFieldSpecified
            End Get
            Set
                Me.gh2oFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wdr() As Double
            Get
                Return Me.wdrField
            End Get
            Set
                Me.wdrField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property wdrSpecified() As Boolean
            Get
                Return Me.wdrFieldSpecified
            End Get
            Set
                Me.wdrFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property wind() As Double
            Get
                Return Me.windField
            End Get
            Set
                Me.windField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The last flag, for wind. Like the others, it is not updated by the wind setter.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property windSpecified() As Boolean
            Get
                Return Me.windFieldSpecified
            End Get
            Set
                Me.windFieldSpecified = value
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
