' Carries data for one serialized XML element of the datiCalcolo namespace: repeated
' tuboSecondario child elements, an optional ventilatori child element, the always-written id and
' rifSistemaVent attributes, and three optional attributes whose XxxSpecified flags decide whether
' they appear. The accessors only store and return their fields.
Namespace CENED_2_0

    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class sistemaImpiantisticoVentZonaType

        ''' <summary>
        ''' Nothing or an empty array writes no tuboSecondario elements; the named XmlElement makes
        ''' each item a separate tuboSecondario element with no wrapper.
        ''' </summary>
        Private tuboSecondarioField() As tuboSecondarioType

        ''' <summary>
        ''' ventilatori has no XML attribute, so it is written as a child element named after the
        ''' property, and left out when it is Nothing.
        ''' </summary>
        Private ventilatoriField As ventilatoriType

        Private idField As Integer

        ''' <summary>
        ''' rifSistemaVent has no Specified flag and is always written, as 0 if never set.
        ''' </summary>
        Private rifSistemaVentField As Integer

        Private destinazioneVelocitaAriaField As Integer

        ''' <summary>
        ''' The three optional attributes below pair a value with a flag; for example,
        ''' velocitaAriaCondotta = 2.5 is written only while velocitaAriaCondottaSpecified is True.
        ''' </summary>
        Private destinazioneVelocitaAriaFieldSpecified As Boolean

        Private velocitaAriaCondottaField As Double

        Private velocitaAriaCondottaFieldSpecified As Boolean

        Private conduttivitaCondottaField As Double

        Private conduttivitaCondottaFieldSpecified As Boolean

        <System.Xml.Serialization.XmlElementAttribute("tuboSecondario")> _
        Public Property tuboSecondario() As tuboSecondarioType()
            Get
                Return Me.tuboSecondarioField
            End Get
            Set
                Me.tuboSecondarioField = value
            End Set
        End Property

        Public Property ventilatori() As ventilatoriType
            Get
                ' Returns the stored ventilatoriType reference, so changes made through it alter
                ' this object's child element.
                Return Me.ventilatoriField
            End Get
            Set
                Me.ventilatoriField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifSistemaVent() As Integer
            Get
                Return Me.rifSistemaVentField
            End Get
            Set
                Me.rifSistemaVentField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destinazioneVelocitaAria() As Integer
            Get
                Return Me.destinazioneVelocitaAriaField
            End Get
            Set
                Me.destinazioneVelocitaAriaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property destinazioneVelocitaAriaSpecified() As Boolean
            Get
                Return Me.destinazioneVelocitaAriaFieldSpecified
            End Get
            Set
                ' The serializer sets this True when it reads the attribute; code that assigns
                ' destinazioneVelocitaAria must set it as well for the value to be written.
                Me.destinazioneVelocitaAriaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property velocitaAriaCondotta() As Double
            Get
                Return Me.velocitaAriaCondottaField
            End Get
            Set
                Me.velocitaAriaCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property velocitaAriaCondottaSpecified() As Boolean
            Get
                Return Me.velocitaAriaCondottaFieldSpecified
            End Get
            Set
                Me.velocitaAriaCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property conduttivitaCondotta() As Double
            Get
                Return Me.conduttivitaCondottaField
            End Get
            Set
                Me.conduttivitaCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property conduttivitaCondottaSpecified() As Boolean
            Get
                Return Me.conduttivitaCondottaFieldSpecified
            End Get
            Set
                Me.conduttivitaCondottaFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
