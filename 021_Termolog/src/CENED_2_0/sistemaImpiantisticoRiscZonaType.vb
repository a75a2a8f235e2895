Namespace CENED_2_0

    ''' <summary>
    ''' Serializable lets field-based serializers copy the private backing fields. XmlType ties the
    ''' XML type to the datiCalcolo namespace named in the attribute. DebuggerStepThrough makes the
    ''' debugger step over every accessor below instead of into it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class sistemaImpiantisticoRiscZonaType

        ''' <summary>
        ''' Holds the tipoTerminale items in document order; when it is Nothing or has zero items,
        ''' no tipoTerminale element is written.
        ''' </summary>
        Private tipoTerminaleField() As tipoTerminaleType

        ''' <summary>
        ''' id has no Specified flag, so the XmlSerializer always writes it, as id="0" on an object
        ''' whose id was never set, and a document that lacks the attribute leaves it at 0.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' rifSistemaRisc is also always written; it is a bare integer, and nothing in this class
        ''' checks that it matches the id of any other object.
        ''' </summary>
        Private rifSistemaRiscField As Integer

        ''' <summary>
        ''' Each optional value below is stored in two fields: the value, and a Boolean that says
        ''' whether it counts as present. For example, tempProgettoAriaImmissione = 35.5 with the
        ''' flag False is left out of the XML entirely, while the same value with the flag True is
        ''' written as tempProgettoAriaImmissione="35.5", formatted invariantly whatever the current
        ''' culture.
        ''' </summary>
        Private tempProgettoAriaImmissioneField As Double

        Private tempProgettoAriaImmissioneFieldSpecified As Boolean

        ''' <summary>
        ''' modalitaImpiantoAria stays 0 both when the input had modalitaImpiantoAria="0" and when
        ''' the attribute was missing; only the companion flag tells those two cases apart.
        ''' </summary>
        Private modalitaImpiantoAriaField As Integer

        Private modalitaImpiantoAriaFieldSpecified As Boolean

        ''' <summary>
        ''' Boolean attributes follow the same pairing: False with its flag True is written as
        ''' "false", which is not the same as omitting the attribute.
        ''' </summary>
        Private controlloQualitaAriaField As Boolean

        Private controlloQualitaAriaFieldSpecified As Boolean

        Private sistemaMistoField As Boolean

        Private sistemaMistoFieldSpecified As Boolean

        Private sistemaPerVentilazioneField As Boolean

        Private sistemaPerVentilazioneFieldSpecified As Boolean

        ''' <summary>
        ''' The Double attributes from here on are kept exactly as read or set; no range, sign or
        ''' unit check is applied anywhere in the class.
        ''' </summary>
        Private v_h_s_minField As Double

        Private v_h_s_minFieldSpecified As Boolean

        Private theta_im_maxField As Double

        Private theta_im_maxFieldSpecified As Boolean

        ''' <summary>
        ''' classeCondotta accepts any Integer; this class does not decide which codes are
        ''' meaningful.
        ''' </summary>
        Private classeCondottaField As Integer

        Private classeCondottaFieldSpecified As Boolean

        Private pressioneCondottaField As Double

        Private pressioneCondottaFieldSpecified As Boolean

        Private superficieCondottaField As Double

        Private superficieCondottaFieldSpecified As Boolean

        Private sum_va_sup_h_jField As Double

        Private sum_va_sup_h_jFieldSpecified As Boolean

        ''' <summary>
        ''' The trio destinazioneVelocitaAria, velocitaAriaCondotta and conduttivitaCondotta also
        ''' appears in sistemaImpiantisticoVentZonaType and sistemiRiscType. Each class keeps its
        ''' own separate fields, so setting them on one object does not affect the others.
        ''' </summary>
        Private destinazioneVelocitaAriaField As Integer

        Private destinazioneVelocitaAriaFieldSpecified As Boolean

        Private velocitaAriaCondottaField As Double

        Private velocitaAriaCondottaFieldSpecified As Boolean

        Private conduttivitaCondottaField As Double

        Private conduttivitaCondottaFieldSpecified As Boolean

        Private portataEsfiltrazioneCompresaField As Boolean

        Private portataEsfiltrazioneCompresaFieldSpecified As Boolean

        ''' <summary>
        ''' Naming the element on the array makes each item a repeated tipoTerminale element placed
        ''' directly inside this element, with no wrapper element around the group. On reading, all
        ''' such elements are gathered back into one array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("tipoTerminale")> _
        Public Property tipoTerminale() As tipoTerminaleType()
            Get
                ' Returns the stored array itself, not a copy, so editing its items changes this
                ' object's data.
                Return Me.tipoTerminaleField
            End Get
            Set
                Me.tipoTerminaleField = value
            End Set
        End Property

        ''' <summary>
        ''' With no name given, the XML attribute takes the property name, so renaming the property
        ''' changes the attribute name in the output.
        ''' </summary>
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
        Public Property rifSistemaRisc() As Integer
            Get
                Return Me.rifSistemaRiscField
            End Get
            Set
                Me.rifSistemaRiscField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tempProgettoAriaImmissione() As Double
            Get
                Return Me.tempProgettoAriaImmissioneField
            End Get
            Set
                Me.tempProgettoAriaImmissioneField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML. The serializer links it to
        ''' tempProgettoAriaImmissione only by the property name plus the Specified suffix, so
        ''' renaming either property breaks the link.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tempProgettoAriaImmissioneSpecified() As Boolean
            Get
                Return Me.tempProgettoAriaImmissioneFieldSpecified
            End Get
            Set
                ' Setting the flag False drops the value only from the output; the stored
                ' tempProgettoAriaImmissione value is kept and returns to the XML if the flag is
                ' set True again.
                Me.tempProgettoAriaImmissioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property modalitaImpiantoAria() As Integer
            Get
                Return Me.modalitaImpiantoAriaField
            End Get
            Set
                Me.modalitaImpiantoAriaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property modalitaImpiantoAriaSpecified() As Boolean
            Get
                Return Me.modalitaImpiantoAriaFieldSpecified
            End Get
            Set
                ' The serializer sets this to True when it reads a modalitaImpiantoAria attribute;
                ' an object built in code must set it itself, or the value is never written.
                Me.modalitaImpiantoAriaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property controlloQualitaAria() As Boolean
            Get
                Return Me.controlloQualitaAriaField
            End Get
            Set
                Me.controlloQualitaAriaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property controlloQualitaAriaSpecified() As Boolean
            Get
                Return Me.controlloQualitaAriaFieldSpecified
            End Get
            Set
                Me.controlloQualitaAriaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sistemaMisto() As Boolean
            Get
                Return Me.sistemaMistoField
            End Get
            Set
                Me.sistemaMistoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sistemaMistoSpecified() As Boolean
            Get
                Return Me.sistemaMistoFieldSpecified
            End Get
            Set
                Me.sistemaMistoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sistemaPerVentilazione() As Boolean
            Get
                Return Me.sistemaPerVentilazioneField
            End Get
            Set
                Me.sistemaPerVentilazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sistemaPerVentilazioneSpecified() As Boolean
            Get
                Return Me.sistemaPerVentilazioneFieldSpecified
            End Get
            Set
                Me.sistemaPerVentilazioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property v_h_s_min() As Double
            Get
                Return Me.v_h_s_minField
            End Get
            Set
                Me.v_h_s_minField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property v_h_s_minSpecified() As Boolean
            Get
                Return Me.v_h_s_minFieldSpecified
            End Get
            Set
                ' A flag set True with no value ever assigned still writes the default, as
                ' v_h_s_min="0".
                Me.v_h_s_minFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_im_max() As Double
            Get
                Return Me.theta_im_maxField
            End Get
            Set
                Me.theta_im_maxField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property theta_im_maxSpecified() As Boolean
            Get
                Return Me.theta_im_maxFieldSpecified
            End Get
            Set
                Me.theta_im_maxFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property classeCondotta() As Integer
            Get
                Return Me.classeCondottaField
            End Get
            Set
                Me.classeCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property classeCondottaSpecified() As Boolean
            Get
                Return Me.classeCondottaFieldSpecified
            End Get
            Set
                ' The flags are independent of each other: classeCondotta can be written while
                ' pressioneCondotta and superficieCondotta stay omitted.
                Me.classeCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property pressioneCondotta() As Double
            Get
                Return Me.pressioneCondottaField
            End Get
            Set
                Me.pressioneCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pressioneCondottaSpecified() As Boolean
            Get
                Return Me.pressioneCondottaFieldSpecified
            End Get
            Set
                Me.pressioneCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property superficieCondotta() As Double
            Get
                Return Me.superficieCondottaField
            End Get
            Set
                Me.superficieCondottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property superficieCondottaSpecified() As Boolean
            Get
                Return Me.superficieCondottaFieldSpecified
            End Get
            Set
                Me.superficieCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property sum_va_sup_h_j() As Double
            Get
                Return Me.sum_va_sup_h_jField
            End Get
            Set
                Me.sum_va_sup_h_jField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sum_va_sup_h_jSpecified() As Boolean
            Get
                Return Me.sum_va_sup_h_jFieldSpecified
            End Get
            Set
                Me.sum_va_sup_h_jFieldSpecified = value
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

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property portataEsfiltrazioneCompresa() As Boolean
            Get
                Return Me.portataEsfiltrazioneCompresaField
            End Get
            Set
                Me.portataEsfiltrazioneCompresaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property portataEsfiltrazioneCompresaSpecified() As Boolean
            Get
                Return Me.portataEsfiltrazioneCompresaFieldSpecified
            End Get
            Set
                ' This is the last flag pair of the class. False with the flag False writes
                ' nothing, while False with the flag True writes
                ' portataEsfiltrazioneCompresa="false".
                Me.portataEsfiltrazioneCompresaFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
