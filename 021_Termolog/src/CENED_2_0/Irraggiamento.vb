' Plain data classes that XmlSerializer converts to and from XML, all in one shared schema
' namespace. Each public property only reads or writes a private backing field, with no checks or
' other logic. The attributes on each property decide whether it becomes an XML attribute, a
' repeated child element, a wrapped list or a child element. Nesting gives the document its shape:
' datiClimaticiOutputType holds monthly records, and each monthly record holds bin records.
' irraggiamentoServiceType pairs one irraggiamentoInputType, which holds monthly input records,
' with a list of monthly output records. Optional numbers pair a value with a Specified flag that
' the caller must set for the value to be written.
Imports System.Xml.Serialization
Imports System.Xml

Namespace CENED_2_0

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class quotaInputType

        ''' <summary>
        ''' Integer attribute with no Specified partner, so XmlSerializer writes it every time, even
        ''' the default 0 of a fresh instance. When the attribute is missing on read, the field
        ''' stays 0. Because the class is marked Serializable, runtime serialization copies these
        ''' private fields, flags included, rather than going through the properties.
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Holds lambda_g. The value reaches the XML only while lambda_gFieldSpecified is True, so
        ''' setting this field alone does not make the attribute appear.
        ''' </summary>
        Private lambda_gField As Double

        ''' <summary>
        ''' Flag that XmlSerializer reads through lambda_gSpecified. It starts False, so a new
        ''' instance writes no lambda_g attribute. On read it becomes True only when the attribute
        ''' is present.
        ''' </summary>
        Private lambda_gFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with rho_gFieldSpecified. It follows the same rule as lambda_g:
        ''' it is written only when its own flag is True.
        ''' </summary>
        Private rho_gField As Double

        Private rho_gFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with c_gFieldSpecified. Each of the three Double values in this
        ''' class has its own flag, so any subset of them can be written.
        ''' </summary>
        Private c_gField As Double

        Private c_gFieldSpecified As Boolean

        ''' <summary>
        ''' Integer whose flag is the only way to tell an explicit 0 from a missing attribute,
        ''' because both leave this field at 0.
        ''' </summary>
        Private tipologiaTerrenoField As Integer

        Private tipologiaTerrenoFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike lambda_g, rho_g and c_g, x has no flag. It is written on every serialization, and
        ''' a missing attribute reads back as 0.
        ''' </summary>
        Private xField As Double

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                ' The getter returns the field unchanged. DebuggerStepThrough on the class makes
                ' the debugger step over these accessors instead of stopping in them.
                Return Me.idField
            End Get
            Set(value As Integer)
                Me.idField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property lambda_g() As Double
            Get
                Return Me.lambda_gField
            End Get
            Set(value As Double)
                ' Stores the value without touching the flag. For example, setting lambda_g to 1.2
                ' while lambda_gSpecified stays False serializes the element with no lambda_g
                ' attribute at all.
                Me.lambda_gField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lambda_gSpecified() As Boolean
            Get
                ' XmlIgnore keeps the flag itself out of the XML. XmlSerializer finds it by the
                ' name pattern of member name plus Specified and uses it to decide whether
                ' lambda_g is written.
                Return Me.lambda_gFieldSpecified
            End Get
            Set(value As Boolean)
                ' When building input, set this to True next to lambda_g. Setting it back to False
                ' hides the value from the XML while the field still holds it.
                Me.lambda_gFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rho_g() As Double
            Get
                Return Me.rho_gField
            End Get
            Set(value As Double)
                Me.rho_gField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rho_gSpecified() As Boolean
            Get
                Return Me.rho_gFieldSpecified
            End Get
            Set(value As Boolean)
                ' Same flag rule as lambda_gSpecified: when this is False the rho_g value is kept
                ' in memory but left out of the XML.
                Me.rho_gFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property c_g() As Double
            Get
                Return Me.c_gField
            End Get
            Set(value As Double)
                Me.c_gField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property c_gSpecified() As Boolean
            Get
                Return Me.c_gFieldSpecified
            End Get
            Set(value As Boolean)
                ' Same rule again: c_g is written only while this flag is True, whatever value
                ' c_gField holds.
                Me.c_gFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipologiaTerreno() As Integer
            Get
                Return Me.tipologiaTerrenoField
            End Get
            Set(value As Integer)
                ' Any Integer is accepted. Nothing in this class checks the range or the code, so
                ' an out-of-range code is stored as given.
                Me.tipologiaTerrenoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipologiaTerrenoSpecified() As Boolean
            Get
                Return Me.tipologiaTerrenoFieldSpecified
            End Get
            Set(value As Boolean)
                ' Controls whether tipologiaTerreno is written. After a read, it tells whether the
                ' source XML carried the attribute at all.
                Me.tipologiaTerrenoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property x() As Double
            Get
                Return Me.xField
            End Get
            Set(value As Double)
                ' No flag to set alongside: every value stored here, including 0, is written as
                ' the x attribute.
                Me.xField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class datiClimaticiOutputType

        ''' <summary>
        ''' Written as one datiMensili child element per entry, in array order, with no wrapper
        ''' element. Nothing in this class creates the array, so it is Nothing until assigned.
        ''' </summary>
        Private datiMensiliField() As datiClimaticiMensiliType

        ''' <summary>
        ''' Repeated quota child elements, handled like datiMensili. In the XML they follow the
        ''' datiMensili elements, matching the order in which the properties are declared.
        ''' </summary>
        Private quotaField() As quotaOutputType

        ''' <summary>
        ''' String attribute. A Nothing value leaves the attribute out of the XML, whereas the
        ''' Integer, Double and Boolean attributes of this class are always written.
        ''' </summary>
        Private nomeField As String

        ''' <summary>
        ''' Kept as a String, so any leading zeros in the code survive, which they would not in an
        ''' Integer field.
        ''' </summary>
        Private codiceIstatProvinciaField As String

        Private siglaProvinciaField As String

        ''' <summary>
        ''' Boolean with no Specified partner, so it is always written as true or false. A missing
        ''' attribute reads back as False.
        ''' </summary>
        Private capoluogoField As Boolean

        ''' <summary>
        ''' Integer attribute that is always written. It holds whole numbers only, and no range is
        ''' enforced.
        ''' </summary>
        Private zField As Integer

        ''' <summary>
        ''' The two zone strings below are stored independently. Nothing here keeps zonaClimatica
        ''' and zonaClimaticaAttestato consistent with each other.
        ''' </summary>
        Private zonaClimaticaField As String

        Private zonaClimaticaAttestatoField As String

        ''' <summary>
        ''' Integer attribute that is always written, defaulting to 0 when absent on read.
        ''' </summary>
        Private ggField As Integer

        Private theta_e_pField As Double

        ''' <summary>
        ''' The start is split into a month integer and a day integer, and the end into another such
        ''' pair. Nothing combines or validates them, so a month of 13 or a day of 31 in a 30-day
        ''' month is stored as given.
        ''' </summary>
        Private inizioRiscMeseField As Integer

        Private inizioRiscGiornoField As Integer

        Private fineRiscMeseField As Integer

        Private fineRiscGiornoField As Integer

        ''' <summary>
        ''' The two Double values below are always written, and 0 on read stands for a missing
        ''' attribute as well as a real zero.
        ''' </summary>
        Private theta_maxField As Double

        Private deltaTheta_maxField As Double

        ''' <summary>
        ''' Latitude is kept as two separate integers, and longitude below is kept the same way.
        ''' Nothing converts either pair to one number or limits latitudinePrimi, so 45 and 75 are
        ''' stored exactly as given.
        ''' </summary>
        Private latitudineGradiField As Integer

        Private latitudinePrimiField As Integer

        Private longitudineGradiField As Integer

        Private longitudinePrimiField As Integer

        ''' <summary>
        ''' The two insolazione Double values are independent attributes. Nothing here derives the
        ''' daily value from the annual one.
        ''' </summary>
        Private insolazioneAnnualeField As Double

        Private insolazioneMediaGiornalieraField As Double

        ''' <summary>
        ''' Double attribute that is always written.
        ''' </summary>
        Private vField As Double

        ''' <summary>
        ''' Boolean that has a Specified partner, unlike capoluogo. It is written only when
        ''' customFieldSpecified is True.
        ''' </summary>
        Private customField As Boolean

        Private customFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")> _
        Public Property datiMensili() As datiClimaticiMensiliType()
            Get
                ' Returns the stored array reference itself, so changes a caller makes to its
                ' elements also change this object.
                Return Me.datiMensiliField
            End Get
            Set(value As datiClimaticiMensiliType())
                ' Keeps the caller's array reference as given. Later edits through that reference
                ' show up when this object is serialized.
                Me.datiMensiliField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("quota")> _
        Public Property quota() As quotaOutputType()
            Get
                Return Me.quotaField
            End Get
            Set(value As quotaOutputType())
                ' Stores the reference to the quota array as given. Assigning Nothing removes
                ' every quota element from the output.
                Me.quotaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                ' Assigning Nothing removes the nome attribute from the XML.
                Me.nomeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceIstatProvincia() As String
            Get
                Return Me.codiceIstatProvinciaField
            End Get
            Set(value As String)
                Me.codiceIstatProvinciaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property siglaProvincia() As String
            Get
                Return Me.siglaProvinciaField
            End Get
            Set(value As String)
                Me.siglaProvinciaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property capoluogo() As Boolean
            Get
                Return Me.capoluogoField
            End Get
            Set(value As Boolean)
                ' Always written. Unlike custom, there is no flag here to leave it out.
                Me.capoluogoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property z() As Integer
            Get
                Return Me.zField
            End Get
            Set(value As Integer)
                Me.zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property zonaClimatica() As String
            Get
                Return Me.zonaClimaticaField
            End Get
            Set(value As String)
                Me.zonaClimaticaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property zonaClimaticaAttestato() As String
            Get
                Return Me.zonaClimaticaAttestatoField
            End Get
            Set(value As String)
                ' Stored separately from zonaClimatica. Setting one does not update the other.
                Me.zonaClimaticaAttestatoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property gg() As Integer
            Get
                Return Me.ggField
            End Get
            Set(value As Integer)
                Me.ggField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_e_p() As Double
            Get
                Return Me.theta_e_pField
            End Get
            Set(value As Double)
                Me.theta_e_pField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property inizioRiscMese() As Integer
            Get
                Return Me.inizioRiscMeseField
            End Get
            Set(value As Integer)
                ' Stored as a plain Integer. The matching day is in inizioRiscGiorno and is set
                ' separately.
                Me.inizioRiscMeseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property inizioRiscGiorno() As Integer
            Get
                Return Me.inizioRiscGiornoField
            End Get
            Set(value As Integer)
                Me.inizioRiscGiornoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property fineRiscMese() As Integer
            Get
                Return Me.fineRiscMeseField
            End Get
            Set(value As Integer)
                ' Stored as given. The end month and end day are separate properties, so updating
                ' only one of them leaves the other unchanged.
                Me.fineRiscMeseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property fineRiscGiorno() As Integer
            Get
                Return Me.fineRiscGiornoField
            End Get
            Set(value As Integer)
                Me.fineRiscGiornoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_max() As Double
            Get
                Return Me.theta_maxField
            End Get
            Set(value As Double)
                Me.theta_maxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property deltaTheta_max() As Double
            Get
                Return Me.deltaTheta_maxField
            End Get
            Set(value As Double)
                Me.deltaTheta_maxField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property latitudineGradi() As Integer
            Get
                Return Me.latitudineGradiField
            End Get
            Set(value As Integer)
                ' No check combines this value with latitudinePrimi or limits its range.
                Me.latitudineGradiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property latitudinePrimi() As Integer
            Get
                Return Me.latitudinePrimiField
            End Get
            Set(value As Integer)
                Me.latitudinePrimiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property longitudineGradi() As Integer
            Get
                Return Me.longitudineGradiField
            End Get
            Set(value As Integer)
                Me.longitudineGradiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property longitudinePrimi() As Integer
            Get
                Return Me.longitudinePrimiField
            End Get
            Set(value As Integer)
                Me.longitudinePrimiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property insolazioneAnnuale() As Double
            Get
                Return Me.insolazioneAnnualeField
            End Get
            Set(value As Double)
                Me.insolazioneAnnualeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property insolazioneMediaGiornaliera() As Double
            Get
                Return Me.insolazioneMediaGiornalieraField
            End Get
            Set(value As Double)
                Me.insolazioneMediaGiornalieraField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property v() As Double
            Get
                Return Me.vField
            End Get
            Set(value As Double)
                Me.vField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set(value As Boolean)
                ' Setting custom does not set customSpecified. Without that flag, even True is
                ' left out of the XML.
                Me.customField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property customSpecified() As Boolean
            Get
                ' XmlIgnore keeps this flag out of the XML. On read it becomes True only when a
                ' custom attribute was present.
                Return Me.customFieldSpecified
            End Get
            Set(value As Boolean)
                Me.customFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class datiClimaticiMensiliType

        ''' <summary>
        ''' Nested array of bin records, written as repeated datiBinMese elements inside this
        ''' month's element. It is Nothing until assigned.
        ''' </summary>
        Private datiBinMeseField() As datiClimaticiBinMensiliType

        ''' <summary>
        ''' Integer attribute that is always written. No range check limits it to valid month
        ''' numbers.
        ''' </summary>
        Private meseField As Integer

        ''' <summary>
        ''' The two Double values below have no flags, so both are written even when left at 0.
        ''' </summary>
        Private theta_eField As Double

        Private deltaTheta_eField As Double

        ''' <summary>
        ''' Declared Integer, unlike the Double fields around it, so it cannot hold a fractional
        ''' value.
        ''' </summary>
        Private p_vField As Integer

        ''' <summary>
        ''' h_bh and h_dh are mandatory here, with no Specified flags, while the same-named
        ''' attributes in irraggiamentoMensileInputType are optional.
        ''' </summary>
        Private h_bhField As Double

        Private h_dhField As Double

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("datiBinMese")> _
        Public Property datiBinMese() As datiClimaticiBinMensiliType()
            Get
                ' Returns the stored array reference, not a copy built here.
                Return Me.datiBinMeseField
            End Get
            Set(value As datiClimaticiBinMensiliType())
                ' Keeps the given reference. Assigning Nothing removes all datiBinMese children
                ' from this month's element.
                Me.datiBinMeseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set(value As Integer)
                ' Any Integer is stored; nothing here enforces a range such as 1 to 12.
                Me.meseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_e() As Double
            Get
                Return Me.theta_eField
            End Get
            Set(value As Double)
                Me.theta_eField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property deltaTheta_e() As Double
            Get
                Return Me.deltaTheta_eField
            End Get
            Set(value As Double)
                Me.deltaTheta_eField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property p_v() As Integer
            Get
                Return Me.p_vField
            End Get
            Set(value As Integer)
                ' Because the type is Integer, a fractional value cannot be stored; VB converts it
                ' to Integer if Option Strict is off, and the compiler rejects the assignment if
                ' it is on.
                Me.p_vField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property h_bh() As Double
            Get
                Return Me.h_bhField
            End Get
            Set(value As Double)
                Me.h_bhField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property h_dh() As Double
            Get
                Return Me.h_dhField
            End Get
            Set(value As Double)
                Me.h_dhField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class datiClimaticiBinMensiliType

        ''' <summary>
        ''' All three attributes of this type are optional. An instance with every flag False
        ''' serializes as an empty datiBinMese element.
        ''' </summary>
        Private periodoDiCalcoloField As Integer

        ''' <summary>
        ''' The flag decides whether periodoDiCalcolo is written. It also separates a real 0 from an
        ''' absent attribute after a read.
        ''' </summary>
        Private periodoDiCalcoloFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double, written only when theta_binFieldSpecified is True.
        ''' </summary>
        Private theta_binField As Double

        Private theta_binFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double with its own flag, independent of theta_bin.
        ''' </summary>
        Private t_binField As Double

        Private t_binFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property periodoDiCalcolo() As Integer
            Get
                Return Me.periodoDiCalcoloField
            End Get
            Set(value As Integer)
                ' Stores the value only. Set periodoDiCalcoloSpecified to True as well for it to
                ' appear in the XML.
                Me.periodoDiCalcoloField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property periodoDiCalcoloSpecified() As Boolean
            Get
                Return Me.periodoDiCalcoloFieldSpecified
            End Get
            Set(value As Boolean)
                Me.periodoDiCalcoloFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property theta_bin() As Double
            Get
                Return Me.theta_binField
            End Get
            Set(value As Double)
                ' Setting the value leaves theta_binSpecified unchanged.
                Me.theta_binField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property theta_binSpecified() As Boolean
            Get
                Return Me.theta_binFieldSpecified
            End Get
            Set(value As Boolean)
                Me.theta_binFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property t_bin() As Double
            Get
                Return Me.t_binField
            End Get
            Set(value As Double)
                Me.t_binField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property t_binSpecified() As Boolean
            Get
                Return Me.t_binFieldSpecified
            End Get
            Set(value As Boolean)
                ' When False, t_bin is left out of the XML even if the field holds a non-zero
                ' value.
                Me.t_binFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class materialeInputType

        ''' <summary>
        ''' String attribute. Nothing leaves it out of the XML.
        ''' </summary>
        Private codiceMaterialeField As String

        ''' <summary>
        ''' This class has the same shape as precalcolataInputType: a code string, an optional
        ''' custom Boolean and a nome string.
        ''' </summary>
        Private customField As Boolean

        ''' <summary>
        ''' Without this flag set to True, custom is not written, even when True.
        ''' </summary>
        Private customFieldSpecified As Boolean

        Private nomeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceMateriale() As String
            Get
                Return Me.codiceMaterialeField
            End Get
            Set(value As String)
                ' Stored as given, with no lookup or format check in this class.
                Me.codiceMaterialeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set(value As Boolean)
                ' Pair this with customSpecified = True for the attribute to be written.
                Me.customField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property customSpecified() As Boolean
            Get
                Return Me.customFieldSpecified
            End Get
            Set(value As Boolean)
                Me.customFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                ' Stored independently of codiceMateriale. Nothing here links the name to the
                ' code.
                Me.nomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class materialeOutputType

        ''' <summary>
        ''' The three Integer codes below have no flags, so each is always written and reads back as
        ''' 0 when absent.
        ''' </summary>
        Private codiceCategoriaField As Integer

        ''' <summary>
        ''' String attribute that is left out when Nothing.
        ''' </summary>
        Private rifNormaField As String

        Private codiceTipologiaField As Integer

        Private codiceCarattTermicaField As Integer

        ''' <summary>
        ''' Each of the six numeric values below has its own flag. For example, with only
        ''' lambdaSpecified True, the element carries lambda and none of rho, r, s, mu or c_p.
        ''' </summary>
        Private rhoField As Double

        Private rhoFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double, emitted only while lambdaFieldSpecified is True.
        ''' </summary>
        Private lambdaField As Double

        Private lambdaFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with rFieldSpecified.
        ''' </summary>
        Private rField As Double

        Private rFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with sFieldSpecified.
        ''' </summary>
        Private sField As Double

        Private sFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with muFieldSpecified.
        ''' </summary>
        Private muField As Double

        Private muFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with c_pFieldSpecified, the last of the six.
        ''' </summary>
        Private c_pField As Double

        Private c_pFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceCategoria() As Integer
            Get
                Return Me.codiceCategoriaField
            End Get
            Set(value As Integer)
                ' Any Integer is stored. Nothing in this class checks the code against a list.
                Me.codiceCategoriaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifNorma() As String
            Get
                Return Me.rifNormaField
            End Get
            Set(value As String)
                Me.rifNormaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceTipologia() As Integer
            Get
                Return Me.codiceTipologiaField
            End Get
            Set(value As Integer)
                Me.codiceTipologiaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceCarattTermica() As Integer
            Get
                Return Me.codiceCarattTermicaField
            End Get
            Set(value As Integer)
                Me.codiceCarattTermicaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rho() As Double
            Get
                Return Me.rhoField
            End Get
            Set(value As Double)
                ' Setting rho does not set rhoSpecified, so both must be assigned for the value to
                ' be written.
                Me.rhoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rhoSpecified() As Boolean
            Get
                Return Me.rhoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.rhoFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property lambda() As Double
            Get
                Return Me.lambdaField
            End Get
            Set(value As Double)
                ' Like rho, this needs lambdaSpecified = True to reach the XML.
                Me.lambdaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property lambdaSpecified() As Boolean
            Get
                Return Me.lambdaFieldSpecified
            End Get
            Set(value As Boolean)
                Me.lambdaFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property r() As Double
            Get
                Return Me.rField
            End Get
            Set(value As Double)
                Me.rField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rSpecified() As Boolean
            Get
                Return Me.rFieldSpecified
            End Get
            Set(value As Boolean)
                ' A False flag hides r from the XML while the field still holds it.
                Me.rFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property s() As Double
            Get
                Return Me.sField
            End Get
            Set(value As Double)
                Me.sField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sSpecified() As Boolean
            Get
                Return Me.sFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property mu() As Double
            Get
                Return Me.muField
            End Get
            Set(value As Double)
                Me.muField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property muSpecified() As Boolean
            Get
                Return Me.muFieldSpecified
            End Get
            Set(value As Boolean)
                Me.muFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property c_p() As Double
            Get
                Return Me.c_pField
            End Get
            Set(value As Double)
                ' Remember to set c_pSpecified as well, or the value is dropped when serializing.
                Me.c_pField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property c_pSpecified() As Boolean
            Get
                Return Me.c_pFieldSpecified
            End Get
            Set(value As Boolean)
                Me.c_pFieldSpecified = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class precalcolataInputType

        ''' <summary>
        ''' String code attribute. A Nothing value leaves it out of the XML.
        ''' </summary>
        Private codiceStrutturaField As String

        ''' <summary>
        ''' Optional Boolean, written only when customFieldSpecified is True.
        ''' </summary>
        Private customField As Boolean

        Private customFieldSpecified As Boolean

        Private nomeField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codiceStruttura() As String
            Get
                Return Me.codiceStrutturaField
            End Get
            Set(value As String)
                ' Stored as given; nothing in this class resolves or validates the code.
                Me.codiceStrutturaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property custom() As Boolean
            Get
                Return Me.customField
            End Get
            Set(value As Boolean)
                ' Does not change customSpecified; set both for custom to be written.
                Me.customField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property customSpecified() As Boolean
            Get
                Return Me.customFieldSpecified
            End Get
            Set(value As Boolean)
                Me.customFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                ' Stored independently of codiceStruttura.
                Me.nomeField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class precalcolataOutputType

        ''' <summary>
        ''' Integer attribute that is always written. It is the only mandatory numeric attribute of
        ''' this type.
        ''' </summary>
        Private tipoStrutturaField As Integer

        ''' <summary>
        ''' String attribute, left out of the XML when Nothing.
        ''' </summary>
        Private nomeField As String

        ''' <summary>
        ''' From here down to tipoGas, every numeric member has a Specified flag, so the element can
        ''' carry any subset of these values.
        ''' </summary>
        Private sField As Double

        Private sFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with uFieldSpecified.
        ''' </summary>
        Private uField As Double

        Private uFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with u_gFieldSpecified, independent of u.
        ''' </summary>
        Private u_gField As Double

        Private u_gFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with u_tFieldSpecified.
        ''' </summary>
        Private u_tField As Double

        Private u_tFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with k_mFieldSpecified.
        ''' </summary>
        Private k_mField As Double

        Private k_mFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with y_ieFieldSpecified.
        ''' </summary>
        Private y_ieField As Double

        Private y_ieFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with epsilonFieldSpecified.
        ''' </summary>
        Private epsilonField As Double

        Private epsilonFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Integer. Its flag is the only way to tell an explicit 0 from a missing
        ''' attribute.
        ''' </summary>
        Private tipoVetroField As Integer

        Private tipoVetroFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Integer, handled like tipoVetro.
        ''' </summary>
        Private tipoGasField As Integer

        Private tipoGasFieldSpecified As Boolean

        ''' <summary>
        ''' String attribute with no flag; a Nothing value alone leaves it out of the XML.
        ''' </summary>
        Private noteField As String

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoStruttura() As Integer
            Get
                Return Me.tipoStrutturaField
            End Get
            Set(value As Integer)
                Me.tipoStrutturaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                Me.nomeField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property s() As Double
            Get
                Return Me.sField
            End Get
            Set(value As Double)
                Me.sField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property sSpecified() As Boolean
            Get
                Return Me.sFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u() As Double
            Get
                Return Me.uField
            End Get
            Set(value As Double)
                ' Stores the value without setting uSpecified.
                Me.uField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property uSpecified() As Boolean
            Get
                Return Me.uFieldSpecified
            End Get
            Set(value As Boolean)
                Me.uFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u_g() As Double
            Get
                Return Me.u_gField
            End Get
            Set(value As Double)
                Me.u_gField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property u_gSpecified() As Boolean
            Get
                Return Me.u_gFieldSpecified
            End Get
            Set(value As Boolean)
                ' After a read, True means the source XML carried the u_g attribute.
                Me.u_gFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property u_t() As Double
            Get
                Return Me.u_tField
            End Get
            Set(value As Double)
                Me.u_tField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property u_tSpecified() As Boolean
            Get
                Return Me.u_tFieldSpecified
            End Get
            Set(value As Boolean)
                Me.u_tFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property k_m() As Double
            Get
                Return Me.k_mField
            End Get
            Set(value As Double)
                Me.k_mField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property k_mSpecified() As Boolean
            Get
                Return Me.k_mFieldSpecified
            End Get
            Set(value As Boolean)
                Me.k_mFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property y_ie() As Double
            Get
                Return Me.y_ieField
            End Get
            Set(value As Double)
                Me.y_ieField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property y_ieSpecified() As Boolean
            Get
                Return Me.y_ieFieldSpecified
            End Get
            Set(value As Boolean)
                Me.y_ieFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property epsilon() As Double
            Get
                Return Me.epsilonField
            End Get
            Set(value As Double)
                Me.epsilonField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property epsilonSpecified() As Boolean
            Get
                Return Me.epsilonFieldSpecified
            End Get
            Set(value As Boolean)
                Me.epsilonFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoVetro() As Integer
            Get
                Return Me.tipoVetroField
            End Get
            Set(value As Integer)
                ' Stored as given, with no check against any list of glass codes.
                Me.tipoVetroField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoVetroSpecified() As Boolean
            Get
                Return Me.tipoVetroFieldSpecified
            End Get
            Set(value As Boolean)
                Me.tipoVetroFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoGas() As Integer
            Get
                Return Me.tipoGasField
            End Get
            Set(value As Integer)
                Me.tipoGasField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoGasSpecified() As Boolean
            Get
                Return Me.tipoGasFieldSpecified
            End Get
            Set(value As Boolean)
                ' Controls whether tipoGas is written. It starts False.
                Me.tipoGasFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property note() As String
            Get
                Return Me.noteField
            End Get
            Set(value As String)
                ' Assigning Nothing removes the note attribute from the XML.
                Me.noteField = value
            End Set
        End Property
    End Class

#Region "Irraggiamento"

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class irraggiamentoServiceType

        ''' <summary>
        ''' Has no XML attribute of its own, so it is written as a child element named input. A
        ''' Nothing value leaves that element out.
        ''' </summary>
        Private inputField As irraggiamentoInputType

        ''' <summary>
        ''' Written inside a wrapper element named output, with one datiMensili element per entry.
        ''' This differs from irraggiamentoInputType.datiMensili, which has no wrapper.
        ''' </summary>
        Private outputField() As irraggiamentoMensileOutputType

        ''' <summary>
        ''' Integer attribute on the service element, always written and 0 when absent on read.
        ''' </summary>
        Private idField As Integer

        '''<remarks/>
        Public Property input() As irraggiamentoInputType
            Get
                Return Me.inputField
            End Get
            Set(value As irraggiamentoInputType)
                ' Keeps the caller's object reference. Later changes to that input object show up
                ' here too.
                Me.inputField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("datiMensili", IsNullable:=False)> _
        Public Property output() As irraggiamentoMensileOutputType()
            Get
                ' The XML element name datiMensili is shared with other types. The property it
                ' belongs to, not the element name, decides which class is read.
                Return Me.outputField
            End Get
            Set(value As irraggiamentoMensileOutputType())
                ' Stores the array reference as given; assigning Nothing removes the whole output
                ' wrapper from the XML.
                Me.outputField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set(value As Integer)
                Me.idField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class irraggiamentoInputType

        ''' <summary>
        ''' Repeated datiMensili elements placed directly inside the input element, with no wrapper.
        ''' The array is Nothing until assigned.
        ''' </summary>
        Private datiMensiliField() As irraggiamentoMensileInputType

        ''' <summary>
        ''' The two strings below are attributes that are left out when Nothing.
        ''' </summary>
        Private nomeField As String

        Private codiceField As String

        ''' <summary>
        ''' phi_gradi and phi_primi each have their own flag, so either one can be written without
        ''' the other.
        ''' </summary>
        Private phi_gradiField As Integer

        Private phi_gradiFieldSpecified As Boolean

        Private phi_primiField As Integer

        Private phi_primiFieldSpecified As Boolean

        ''' <summary>
        ''' Integer attribute that is always written, defaulting to 0.
        ''' </summary>
        Private zField As Integer

        ''' <summary>
        ''' The two Double values below have no flags, so both are always written, even when they
        ''' are 0.
        ''' </summary>
        Private betaField As Double

        Private gammaField As Double

        '''<remarks/>
        <System.Xml.Serialization.XmlElementAttribute("datiMensili")> _
        Public Property datiMensili() As irraggiamentoMensileInputType()
            Get
                Return Me.datiMensiliField
            End Get
            Set(value As irraggiamentoMensileInputType())
                ' Stores the array reference as given, so later changes the caller makes to it
                ' show up here.
                Me.datiMensiliField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(value As String)
                Me.nomeField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property codice() As String
            Get
                Return Me.codiceField
            End Get
            Set(value As String)
                Me.codiceField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property phi_gradi() As Integer
            Get
                Return Me.phi_gradiField
            End Get
            Set(value As Integer)
                ' Setting the value does not set phi_gradiSpecified.
                Me.phi_gradiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property phi_gradiSpecified() As Boolean
            Get
                Return Me.phi_gradiFieldSpecified
            End Get
            Set(value As Boolean)
                ' Set to True for phi_gradi to appear in the XML.
                Me.phi_gradiFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property phi_primi() As Integer
            Get
                Return Me.phi_primiField
            End Get
            Set(value As Integer)
                Me.phi_primiField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property phi_primiSpecified() As Boolean
            Get
                Return Me.phi_primiFieldSpecified
            End Get
            Set(value As Boolean)
                ' Independent of phi_gradiSpecified; each flag controls only its own attribute.
                Me.phi_primiFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property z() As Integer
            Get
                Return Me.zField
            End Get
            Set(value As Integer)
                Me.zField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property beta() As Double
            Get
                Return Me.betaField
            End Get
            Set(value As Double)
                Me.betaField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property gamma() As Double
            Get
                Return Me.gammaField
            End Get
            Set(value As Double)
                Me.gammaField = value
            End Set
        End Property
    End Class

    '''<remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
    System.SerializableAttribute(), _
    System.Diagnostics.DebuggerStepThroughAttribute(), _
    System.ComponentModel.DesignerCategoryAttribute("code"), _
    System.Xml.Serialization.XmlTypeAttribute(Namespace:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class irraggiamentoMensileInputType

        ''' <summary>
        ''' mese and tipoAlbedo are Integer attributes without flags, so they are always written.
        ''' </summary>
        Private meseField As Integer

        Private tipoAlbedoField As Integer

        ''' <summary>
        ''' Optional here, while the same-named h_bh in datiClimaticiMensiliType is always written.
        ''' </summary>
        Private h_bhField As Double

        Private h_bhFieldSpecified As Boolean

        ''' <summary>
        ''' Optional Double paired with h_dhFieldSpecified, independent of h_bh.
        ''' </summary>
        Private h_dhField As Double

        Private h_dhFieldSpecified As Boolean

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property mese() As Integer
            Get
                Return Me.meseField
            End Get
            Set(value As Integer)
                ' No range check is made on the month number.
                Me.meseField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoAlbedo() As Integer
            Get
                Return Me.tipoAlbedoField
            End Get
            Set(value As Integer)
                Me.tipoAlbedoField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property h_bh() As Double
            Get
                Return Me.h_bhField
            End Get
            Set(value As Double)
                ' Stores the value only. Set h_bhSpecified to True as well for it to be written.
                Me.h_bhField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property h_bhSpecified() As Boolean
            Get
                Return Me.h_bhFieldSpecified
            End Get
            Set(value As Boolean)
                ' When False, h_bh is left out of the XML whatever the field holds.
                Me.h_bhFieldSpecified = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property h_dh() As Double
            Get
                Return Me.h_dhField
            End Get
            Set(value As Double)
                ' Like h_bh, this needs its own flag set to be written.
                Me.h_dhField = value
            End Set
        End Property

        '''<remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property h_dhSpecified() As Boolean
            Get
                Return Me.h_dhFieldSpecified
            End Get
            Set(value As Boolean)
                ' After a read, True means the source XML carried the h_dh attribute.
                Me.h_dhFieldSpecified = value
            End Set
        End Property
    End Class

#End Region

End Namespace
