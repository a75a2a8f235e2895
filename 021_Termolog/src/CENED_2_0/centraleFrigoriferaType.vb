' Maps the centraleFrigoriferaType element to and from XML with XmlSerializer. generatori becomes
' a child element, and every other property becomes an attribute. Properties are plain get/set
' wrappers over private fields, with no validation or cross-field logic. Most numeric attributes
' have a Boolean ...Specified partner that decides whether they are written and records whether
' they were read. id and proporzionamentoGeneratore have no partner and are always written.
Option Strict Off
Option Explicit On

Imports Termolog
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_2_0
    
    ''' <summary>
    ''' XmlType gives the element's children the namespace declared here. DebuggerStepThrough hides
    ''' the accessors while stepping. Serializable lets runtime formatters copy all private fields,
    ''' flags included.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class centraleFrigoriferaType
        
        ''' <summary>
        ''' Written as a child element named generatori; the serializer omits it when the field is
        ''' Nothing.
        ''' </summary>
        Private generatoriField As generatoriType
        
        ''' <summary>
        ''' Always written, because no Specified flag exists for it. Its default is 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Always written as "true" or "false". No code in this class ties this flag to
        ''' modalitaProporzionamento or to any proporziona* value, so each of those is emitted or
        ''' skipped only by its own Specified flag.
        ''' </summary>
        Private proporzionamentoGeneratoreField As Boolean
        
        ''' <summary>
        ''' Written only while modalitaProporzionamentoFieldSpecified is True, whatever value is
        ''' stored here.
        ''' </summary>
        Private modalitaProporzionamentoField As Integer
        
        ''' <summary>
        ''' The serializer sets this to True when the attribute is present in the input, and leaves
        ''' it False otherwise.
        ''' </summary>
        Private modalitaProporzionamentoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Double attributes are written and parsed in XmlConvert's culture-independent form. A
        ''' value of 12.5 is written as "12.5", and input such as "12,5" makes deserialization fail.
        ''' </summary>
        Private proporzionaMillesimiField As Double
        
        ''' <summary>
        ''' Assigning proporzionaMillesimi does not change this flag. Storing 250 with the flag
        ''' False produces no proporzionaMillesimi attribute in the output.
        ''' </summary>
        Private proporzionaMillesimiFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same optional-double rule as proporzionaMillesimi: it is emitted only while
        ''' its own flag is True.
        ''' </summary>
        Private proporzionaSDispField As Double
        
        Private proporzionaSDispFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same optional-double rule; it is emitted only while
        ''' proporzionaSuFieldSpecified is True.
        ''' </summary>
        Private proporzionaSuField As Double
        
        Private proporzionaSuFieldSpecified As Boolean
        
        ''' <summary>
        ''' Follows the same optional-double rule, paired with proporzionaVLFieldSpecified.
        ''' </summary>
        Private proporzionaVLField As Double
        
        Private proporzionaVLFieldSpecified As Boolean
        
        ''' <summary>
        ''' Stored as given with no range check, so any Double, including negatives or values above
        ''' 100, is written unchanged once its flag is set.
        ''' </summary>
        Private proporzionaPercentualeField As Double
        
        Private proporzionaPercentualeFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Integer attribute. When absent from the input, it reads back as 0 with its
        ''' flag False.
        ''' </summary>
        Private collegamentoPrimarioCentraleField As Integer
        
        Private collegamentoPrimarioCentraleFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Double attribute, paired with m_g_av_puntoFieldSpecified.
        ''' </summary>
        Private m_g_av_puntoField As Double
        
        Private m_g_av_puntoFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Double attribute, paired with temperaturaMandataCentraleFieldSpecified. It
        ''' is not written unless that flag is True.
        ''' </summary>
        Private temperaturaMandataCentraleField As Double
        
        Private temperaturaMandataCentraleFieldSpecified As Boolean
        
        ''' <summary>
        ''' A String attribute that is omitted when Nothing.
        ''' </summary>
        Private nomeField As String
        
        Public Property generatori() As generatoriType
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
        Public Property proporzionamentoGeneratore() As Boolean
            Get
                Return Me.proporzionamentoGeneratoreField
            End Get
            Set
                Me.proporzionamentoGeneratoreField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property modalitaProporzionamento() As Integer
            Get
                Return Me.modalitaProporzionamentoField
            End Get
            Set
                Me.modalitaProporzionamentoField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer finds it only by the name
        ''' modalitaProporzionamento plus Specified, so both names must change together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modalitaProporzionamentoSpecified() As Boolean
            Get
                Return Me.modalitaProporzionamentoFieldSpecified
            End Get
            Set
                Me.modalitaProporzionamentoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property proporzionaMillesimi() As Double
            Get
                Return Me.proporzionaMillesimiField
            End Get
            Set
                Me.proporzionaMillesimiField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property proporzionaMillesimiSpecified() As Boolean
            Get
                Return Me.proporzionaMillesimiFieldSpecified
            End Get
            Set
                Me.proporzionaMillesimiFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property proporzionaSDisp() As Double
            Get
                Return Me.proporzionaSDispField
            End Get
            Set
                Me.proporzionaSDispField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property proporzionaSDispSpecified() As Boolean
            Get
                Return Me.proporzionaSDispFieldSpecified
            End Get
            Set
                Me.proporzionaSDispFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property proporzionaSu() As Double
            Get
                Return Me.proporzionaSuField
            End Get
            Set
                Me.proporzionaSuField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property proporzionaSuSpecified() As Boolean
            Get
                Return Me.proporzionaSuFieldSpecified
            End Get
            Set
                Me.proporzionaSuFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property proporzionaVL() As Double
            Get
                Return Me.proporzionaVLField
            End Get
            Set
                Me.proporzionaVLField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property proporzionaVLSpecified() As Boolean
            Get
                Return Me.proporzionaVLFieldSpecified
            End Get
            Set
                Me.proporzionaVLFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property proporzionaPercentuale() As Double
            Get
                Return Me.proporzionaPercentualeField
            End Get
            Set
                Me.proporzionaPercentualeField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property proporzionaPercentualeSpecified() As Boolean
            Get
                Return Me.proporzionaPercentualeFieldSpecified
            End Get
            Set
                Me.proporzionaPercentualeFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property collegamentoPrimarioCentrale() As Integer
            Get
                Return Me.collegamentoPrimarioCentraleField
            End Get
            Set
                Me.collegamentoPrimarioCentraleField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property collegamentoPrimarioCentraleSpecified() As Boolean
            Get
                Return Me.collegamentoPrimarioCentraleFieldSpecified
            End Get
            Set
                Me.collegamentoPrimarioCentraleFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property m_g_av_punto() As Double
            Get
                Return Me.m_g_av_puntoField
            End Get
            Set
                Me.m_g_av_puntoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property m_g_av_puntoSpecified() As Boolean
            Get
                Return Me.m_g_av_puntoFieldSpecified
            End Get
            Set
                Me.m_g_av_puntoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property temperaturaMandataCentrale() As Double
            Get
                Return Me.temperaturaMandataCentraleField
            End Get
            Set
                Me.temperaturaMandataCentraleField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The last flag, for temperaturaMandataCentrale. Like every flag here, it must be set by
        ''' the caller after assigning the value for that value to appear in the output.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property temperaturaMandataCentraleSpecified() As Boolean
            Get
                Return Me.temperaturaMandataCentraleFieldSpecified
            End Get
            Set
                Me.temperaturaMandataCentraleFieldSpecified = value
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
