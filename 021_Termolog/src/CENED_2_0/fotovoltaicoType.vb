' Maps the fotovoltaicoType element to and from XML with XmlSerializer. Every property is an
' attribute, so the element has no children. Each accessor only reads or writes its private field,
' with no validation. id, rifIrraggiamento, area, tipoPannello and w_fv_aux_punto have no
' Specified partner and are always written. The other numeric attributes are written only when
' their Boolean ...Specified flag is True, and the serializer sets that flag when it reads them.
Option Strict Off
Option Explicit On

Imports Termolog
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace Global.Termolog.CENED_2_0
    
    ''' <summary>
    ''' XmlType ties the type to the schema namespace declared here. DebuggerStepThrough skips the
    ''' accessors while debugging. Serializable lets runtime formatters copy every private field.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")>  _
    Public Class fotovoltaicoType
        
        ''' <summary>
        ''' Always written, with a default of 0.
        ''' </summary>
        Private idField As Integer
        
        ''' <summary>
        ''' Always written. An instance that never set it emits rifIrraggiamento="0".
        ''' </summary>
        Private rifIrraggiamentoField As Integer
        
        ''' <summary>
        ''' Written only when rifOmbreFieldSpecified is True. When absent from the input, it reads
        ''' back as 0 with the flag False.
        ''' </summary>
        Private rifOmbreField As Integer
        
        Private rifOmbreFieldSpecified As Boolean
        
        ''' <summary>
        ''' A Double attribute with no Specified partner, so it is always written, even when unset
        ''' ("0"). It uses XmlConvert's culture-independent format, with "." as the decimal
        ''' separator.
        ''' </summary>
        Private areaField As Double
        
        ''' <summary>
        ''' Always written; no code here restricts its range.
        ''' </summary>
        Private tipoPannelloField As Integer
        
        ''' <summary>
        ''' Optional. Its presence is controlled by modalitaVentilazioneFieldSpecified, not by the
        ''' stored value.
        ''' </summary>
        Private modalitaVentilazioneField As Integer
        
        Private modalitaVentilazioneFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Double. Assigning it leaves w_fv_puntoFieldSpecified unchanged, so the
        ''' caller must also set the flag to emit it.
        ''' </summary>
        Private w_fv_puntoField As Double
        
        Private w_fv_puntoFieldSpecified As Boolean
        
        ''' <summary>
        ''' Unlike w_fv_punto, this has no Specified partner and is always written. For example, a
        ''' new instance emits w_fv_aux_punto="0".
        ''' </summary>
        Private w_fv_aux_puntoField As Double
        
        ''' <summary>
        ''' An optional Double, paired with f_pFieldSpecified.
        ''' </summary>
        Private f_pField As Double
        
        Private f_pFieldSpecified As Boolean
        
        ''' <summary>
        ''' An optional Double, paired with f_pvFieldSpecified. It is independent of f_p, so either
        ''' one can appear without the other.
        ''' </summary>
        Private f_pvField As Double
        
        Private f_pvFieldSpecified As Boolean
        
        ''' <summary>
        ''' A String attribute; the serializer omits it when Nothing.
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
        Public Property rifIrraggiamento() As Integer
            Get
                Return Me.rifIrraggiamentoField
            End Get
            Set
                Me.rifIrraggiamentoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property rifOmbre() As Integer
            Get
                Return Me.rifOmbreField
            End Get
            Set
                Me.rifOmbreField = value
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML. The serializer links it to rifOmbre only
        ''' through the Specified name suffix.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property rifOmbreSpecified() As Boolean
            Get
                Return Me.rifOmbreFieldSpecified
            End Get
            Set
                Me.rifOmbreFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property area() As Double
            Get
                Return Me.areaField
            End Get
            Set
                Me.areaField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property tipoPannello() As Integer
            Get
                Return Me.tipoPannelloField
            End Get
            Set
                Me.tipoPannelloField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property modalitaVentilazione() As Integer
            Get
                Return Me.modalitaVentilazioneField
            End Get
            Set
                Me.modalitaVentilazioneField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property modalitaVentilazioneSpecified() As Boolean
            Get
                Return Me.modalitaVentilazioneFieldSpecified
            End Get
            Set
                Me.modalitaVentilazioneFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_fv_punto() As Double
            Get
                Return Me.w_fv_puntoField
            End Get
            Set
                Me.w_fv_puntoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property w_fv_puntoSpecified() As Boolean
            Get
                Return Me.w_fv_puntoFieldSpecified
            End Get
            Set
                Me.w_fv_puntoFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property w_fv_aux_punto() As Double
            Get
                Return Me.w_fv_aux_puntoField
            End Get
            Set
                Me.w_fv_aux_puntoField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_p() As Double
            Get
                Return Me.f_pField
            End Get
            Set
                Me.f_pField = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_pSpecified() As Boolean
            Get
                Return Me.f_pFieldSpecified
            End Get
            Set
                Me.f_pFieldSpecified = value
            End Set
        End Property
        
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property f_pv() As Double
            Get
                Return Me.f_pvField
            End Get
            Set
                Me.f_pvField = value
            End Set
        End Property
        
        ''' <summary>
        ''' The serializer sets this flag to True when it reads an f_pv attribute. Callers must set
        ''' it themselves before writing f_pv.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property f_pvSpecified() As Boolean
            Get
                Return Me.f_pvFieldSpecified
            End Get
            Set
                Me.f_pvFieldSpecified = value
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
