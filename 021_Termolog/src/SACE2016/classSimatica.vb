' Holds the data of an XML document format as plain get/set properties over private fields, which
' the .NET XmlSerializer reads and writes under one shared XML namespace; no type here computes or
' checks anything. Types nest by reference: descriptive types such as typeSolareTermico,
' typeAccumulo and typeGeneratore each point to a result type, and the result types hold a
' per-entry array plus one single entry built from typeRisultatiSottosistema,
' typeSolareTermicoRisultatiMese or typeValoriMensiliAnnuale. A value-type property is written on
' every serialization unless it is paired with an XmlIgnore'd ...Specified flag, which the
' serializer checks on write and sets on read. XML element names come from the public property
' names and from the names in XmlArrayItem and XmlElement, so renaming any of those changes the
' document format, while renaming a private field does not.
Imports TERMOLOG.SACE2016
Namespace SACE2016
''' <summary>
''' Pairs one Decimal with a typeRisultatiEnergiaPrimaria reference. IsNullable:=True on XmlRoot
''' makes a Nothing instance serialized as a document root come out as an element marked xsi:nil
''' instead of being dropped; the other attributes only affect tooling and debugger stepping.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiImpiantoVentilazione
    ''' <summary>
    ''' A Decimal with no Specified flag defaults to 0 and is always written, so a value that was
    ''' never assigned appears in the XML as 0 rather than as a missing element.
    ''' </summary>
    Private ausiliariElettriciField As Decimal
    ''' <summary>
    ''' A reference left as Nothing is omitted from the output, so readers of the XML must allow
    ''' this element to be absent.
    ''' </summary>
    Private energiaPrimariaField As typeRisultatiEnergiaPrimaria

    ''' <summary>
    ''' The element name is taken from this property name exactly, so the spelling and case here are
    ''' part of the document format.
    ''' </summary>
    Public Property ausiliariElettrici() As Decimal
        Get
            Return ausiliariElettriciField
        End Get
        Set(value As Decimal)
            ausiliariElettriciField = value
        End Set
    End Property

    Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria
        Get
            Return energiaPrimariaField
        End Get
        Set(value As typeRisultatiEnergiaPrimaria)
            energiaPrimariaField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same shape as typeRisultatiTrasporto, a Decimal Qel plus a typeRisultatiEnergiaPrimaria
''' reference. The two are separate classes, so each maps to its own XML type name, and an instance
''' of one cannot be assigned where the other is expected.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiIlluminazione
    ''' <summary>
    ''' The field starts with a lowercase q, but the element name follows the property, which is
    ''' spelled Qel.
    ''' </summary>
    Private qelField As Decimal
    Private energiaPrimariaField As typeRisultatiEnergiaPrimaria

    ''' <summary>
    ''' XML names are case-sensitive, so a document that spells this element qel will not fill this
    ''' property on read; the value then stays at its default of 0.
    ''' </summary>
    Public Property Qel() As Decimal
        Get
            Return qelField
        End Get
        Set(value As Decimal)
            qelField = value
        End Set
    End Property

    Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria
        Get
            Return energiaPrimariaField
        End Get
        Set(value As typeRisultatiEnergiaPrimaria)
            energiaPrimariaField = value
        End Set
    End Property
End Class

''' <summary>
''' Structurally identical to typeRisultatiIlluminazione. Keep the two aligned by hand if the format
''' changes, because no shared base class links them.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiTrasporto
    Private qelField As Decimal
    Private energiaPrimariaField As typeRisultatiEnergiaPrimaria

    ''' <summary>
    ''' Always written, even when it is 0, because it has no Specified flag.
    ''' </summary>
    Public Property Qel() As Decimal
        Get
            Return qelField
        End Get
        Set(value As Decimal)
            qelField = value
        End Set
    End Property

    Public Property energiaPrimaria() As typeRisultatiEnergiaPrimaria
        Get
            Return energiaPrimariaField
        End Get
        Set(value As typeRisultatiEnergiaPrimaria)
            energiaPrimariaField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds three strings. A string that is Nothing is left out of the XML, and an element that is
''' absent on read leaves its property Nothing rather than an empty string, so callers must handle
''' both Nothing and "".
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeIdentificativo
    Private idField As String
    Private descrizioneField As String
    Private noteSoftwareField As String

    Public Property id() As String
        Get
            Return idField
        End Get
        Set(value As String)
            idField = value
        End Set
    End Property

    Public Property descrizione() As String
        Get
            Return descrizioneField
        End Get
        Set(value As String)
            descrizioneField = value
        End Set
    End Property

    ''' <summary>
    ''' Whatever text is assigned is stored and written unchanged; no length or content check is
    ''' made here.
    ''' </summary>
    Public Property noteSoftware() As String
        Get
            Return noteSoftwareField
        End Get
        Set(value As String)
            noteSoftwareField = value
        End Set
    End Property
End Class

''' <summary>
''' Five Decimals with no Specified flags, so every instance writes all five elements.
''' typeRisultatiGeneratore uses this type both for each item of its monthly array and for its
''' single annual entry.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiSottosistema
    ''' <summary>
    ''' No code here derives any of these five values from the others: efficienza, for example, is
    ''' stored exactly as set, so keeping them consistent is up to whoever fills the object.
    ''' </summary>
    Private fabbisognoField As Decimal
    Private energiaInIngressoField As Decimal
    Private perditeField As Decimal
    Private energiaElettricaField As Decimal
    ''' <summary>
    ''' Reordering the property declarations below can change the order of the elements written,
    ''' which matters to any consumer that checks element order against a schema sequence.
    ''' </summary>
    Private efficienzaField As Decimal

    Public Property fabbisogno() As Decimal
        Get
            Return fabbisognoField
        End Get
        Set(value As Decimal)
            fabbisognoField = value
        End Set
    End Property

    Public Property energiaInIngresso() As Decimal
        Get
            Return energiaInIngressoField
        End Get
        Set(value As Decimal)
            energiaInIngressoField = value
        End Set
    End Property

    Public Property perdite() As Decimal
        Get
            Return perditeField
        End Get
        Set(value As Decimal)
            perditeField = value
        End Set
    End Property

    Public Property energiaElettrica() As Decimal
        Get
            Return energiaElettricaField
        End Get
        Set(value As Decimal)
            energiaElettricaField = value
        End Set
    End Property

    Public Property efficienza() As Decimal
        Get
            Return efficienzaField
        End Get
        Set(value As Decimal)
            efficienzaField = value
        End Set
    End Property
End Class

''' <summary>
''' Nine Decimals with no Specified flags, so a zone always writes all nine elements, and any value
''' left unset is written as 0.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiZona
    ''' <summary>
    ''' The field is spelled hTRField, but the element name follows the property HTR; the same
    ''' applies to HVE below.
    ''' </summary>
    Private hTRField As Decimal
    Private hVEField As Decimal
    Private extraFlussoField As Decimal
    Private trasmissioneField As Decimal
    Private ventilazioneField As Decimal
    Private apportiSolariField As Decimal
    Private apportiInterniField As Decimal
    Private apportiInterniLatentiField As Decimal
    Private fabbisognoField As Decimal

    ''' <summary>
    ''' The capitalised name is used verbatim as the XML element name, so it must not be normalised
    ''' to match the other, camel-cased properties.
    ''' </summary>
    Public Property HTR() As Decimal
        Get
            Return hTRField
        End Get
        Set(value As Decimal)
            hTRField = value
        End Set
    End Property

    Public Property HVE() As Decimal
        Get
            Return hVEField
        End Get
        Set(value As Decimal)
            hVEField = value
        End Set
    End Property

    Public Property extraFlusso() As Decimal
        Get
            Return extraFlussoField
        End Get
        Set(value As Decimal)
            extraFlussoField = value
        End Set
    End Property

    Public Property trasmissione() As Decimal
        Get
            Return trasmissioneField
        End Get
        Set(value As Decimal)
            trasmissioneField = value
        End Set
    End Property

    Public Property ventilazione() As Decimal
        Get
            Return ventilazioneField
        End Get
        Set(value As Decimal)
            ventilazioneField = value
        End Set
    End Property

    Public Property apportiSolari() As Decimal
        Get
            Return apportiSolariField
        End Get
        Set(value As Decimal)
            apportiSolariField = value
        End Set
    End Property

    Public Property apportiInterni() As Decimal
        Get
            Return apportiInterniField
        End Get
        Set(value As Decimal)
            apportiInterniField = value
        End Set
    End Property

    ''' <summary>
    ''' This is a separate element from apportiInterni. Neither value is computed from the other.
    ''' </summary>
    Public Property apportiInterniLatenti() As Decimal
        Get
            Return apportiInterniLatentiField
        End Get
        Set(value As Decimal)
            apportiInterniLatentiField = value
        End Set
    End Property

    Public Property fabbisogno() As Decimal
        Get
            Return fabbisognoField
        End Get
        Set(value As Decimal)
            fabbisognoField = value
        End Set
    End Property
End Class

<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeValoriMensili
    ''' <summary>
    ''' Arrays are reference types, so this holds whatever array the caller assigned, not a copy.
    ''' </summary>
    Private valoreField() As Decimal

    ''' <summary>
    ''' XmlElement flattens the array: each entry becomes a sibling valore element directly inside
    ''' this type's element, with no wrapper. For example, {1.5, 2, 0} writes three valore elements.
    ''' Nothing checks the number of entries.
    ''' </summary>
    <System.Xml.Serialization.XmlElement("valore")>
    Public Property valore() As Decimal()
        Get
            Return valoreField
        End Get
        Set(value As Decimal())
            ' Because the caller's array reference is kept, later changes to that array are
            ' visible through this property and in any later serialization.
            valoreField = value
        End Set
    End Property
End Class

''' <summary>
''' Carries an optional SPF value, a list of monthly entries and one annual entry, all of type
''' typeRisultatiSottosistema. typeGeneratoreRisultati inherits everything from this class without
''' adding members.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeRisultatiGeneratore
    ''' <summary>
    ''' Written only while sPFFieldSpecified is True. Setting SPF alone leaves the flag False, so
    ''' the value is silently left out of the output.
    ''' </summary>
    Private sPFField As Decimal
    ''' <summary>
    ''' Starts as False, so SPF is omitted by default. It is the only optional value-type member of
    ''' this class.
    ''' </summary>
    Private sPFFieldSpecified As Boolean
    Private valoriMensiliField() As typeRisultatiSottosistema
    Private valoriAnnualiField As typeRisultatiSottosistema

    Public Property SPF() As Decimal
        Get
            Return sPFField
        End Get
        Set(value As Decimal)
            sPFField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlIgnore keeps the flag itself out of the XML. XmlSerializer pairs it with SPF through the
    ''' Specified suffix: it checks the flag before writing SPF and sets it to True when it reads an
    ''' SPF element. For example, SPF = 3.2 with the flag False writes nothing, while reading a
    ''' document that contains SPF sets both properties.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property SPFSpecified() As Boolean
        Get
            Return sPFFieldSpecified
        End Get
        Set(value As Boolean)
            sPFFieldSpecified = value
        End Set
    End Property

    ''' <summary>
    ''' Writes a valoriMensili wrapper element holding one mese child per array entry, so two
    ''' entries give two mese elements. IsNullable:=False means an entry is never written as an
    ''' xsi:nil element. The array length is not checked.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItem("mese", IsNullable:=False)>
    Public Property valoriMensili() As typeRisultatiSottosistema()
        Get
            Return valoriMensiliField
        End Get
        Set(value As typeRisultatiSottosistema())
            ' The caller's array is stored by reference, so replacing or editing its items later
            ' changes what gets serialized.
            valoriMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' A single entry of the same type as each mese. No code relates it to the monthly entries, so
    ''' it may differ from their sum.
    ''' </summary>
    Public Property valoriAnnuali() As typeRisultatiSottosistema
        Get
            Return valoriAnnualiField
        End Get
        Set(value As typeRisultatiSottosistema)
            valoriAnnualiField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes collectors and storage and holds a result object. The three Byte members accept only
''' whole numbers from 0 to 255.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeSolareTermico
    ''' <summary>
    ''' If the XML holds a value outside 0–255 or a non-integer here, the whole read fails with an
    ''' InvalidOperationException; the value is not clamped.
    ''' </summary>
    Private tipoCollettoriField As Byte
    Private superficieCollettoriField As Decimal
    Private inclinazioneCollettoriField As Decimal
    Private orientamentoCollettoriField As Byte
    Private circolazioneField As Byte
    ''' <summary>
    ''' UInteger, unlike the Decimal volume in typeAccumulo, so a negative or fractional value in
    ''' the XML makes deserialization fail.
    ''' </summary>
    Private volumeAccumuloField As UInteger
    ''' <summary>
    ''' Points to an anonymous result type. When it is Nothing, the risultati element is not
    ''' written.
    ''' </summary>
    Private risultatiField As typeSolareTermicoRisultati

    Public Property tipoCollettori() As Byte
        Get
            Return tipoCollettoriField
        End Get
        Set(value As Byte)
            tipoCollettoriField = value
        End Set
    End Property

    Public Property superficieCollettori() As Decimal
        Get
            Return superficieCollettoriField
        End Get
        Set(value As Decimal)
            superficieCollettoriField = value
        End Set
    End Property

    Public Property inclinazioneCollettori() As Decimal
        Get
            Return inclinazioneCollettoriField
        End Get
        Set(value As Decimal)
            inclinazioneCollettoriField = value
        End Set
    End Property

    Public Property orientamentoCollettori() As Byte
        Get
            Return orientamentoCollettoriField
        End Get
        Set(value As Byte)
            orientamentoCollettoriField = value
        End Set
    End Property

    Public Property circolazione() As Byte
        Get
            Return circolazioneField
        End Get
        Set(value As Byte)
            circolazioneField = value
        End Set
    End Property

    Public Property volumeAccumulo() As UInteger
        Get
            Return volumeAccumuloField
        End Get
        Set(value As UInteger)
            volumeAccumuloField = value
        End Set
    End Property

    Public Property risultati() As typeSolareTermicoRisultati
        Get
            Return risultatiField
        End Get
        Set(value As typeSolareTermicoRisultati)
            risultatiField = value
        End Set
    End Property
End Class

''' <summary>
''' AnonymousType:=True and no XmlRoot: its XML type is defined inline within the element that
''' contains it, so in documents it appears as the content of a risultati element, not under a named
''' type of its own.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")>
Public Class typeSolareTermicoRisultati
    Private valoriMensiliField() As typeSolareTermicoRisultatiMese
    Private valoriAnnualiField As typeSolareTermicoRisultatiValoriAnnuali

    ''' <summary>
    ''' Produces a valoriMensili wrapper with one mese element per entry. Each entry's four values
    ''' are optional, unlike the always-written values in typeRisultatiSottosistema.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItem("mese", IsNullable:=False)>
    Public Property valoriMensili() As typeSolareTermicoRisultatiMese()
        Get
            Return valoriMensiliField
        End Get
        Set(value As typeSolareTermicoRisultatiMese())
            valoriMensiliField = value
        End Set
    End Property

    ''' <summary>
    ''' The annual entry has its own class, even though its members match those of each mese.
    ''' </summary>
    Public Property valoriAnnuali() As typeSolareTermicoRisultatiValoriAnnuali
        Get
            Return valoriAnnualiField
        End Get
        Set(value As typeSolareTermicoRisultatiValoriAnnuali)
            valoriAnnualiField = value
        End Set
    End Property
End Class

''' <summary>
''' Four Decimals, each with its own Specified flag, so a month may carry any subset of them. After
''' a read, a value of 0 with its flag False means the element was absent, not that it held 0.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")>
Public Class typeSolareTermicoRisultatiMese
    Private energiaProdottaField As Decimal
    ''' <summary>
    ''' All four flags start as False, so a new instance writes an empty mese element until at least
    ''' one flag is set.
    ''' </summary>
    Private energiaProdottaFieldSpecified As Boolean
    Private energiaUtileHField As Decimal
    Private energiaUtileHFieldSpecified As Boolean
    Private energiaUtileWField As Decimal
    Private energiaUtileWFieldSpecified As Boolean
    ''' <summary>
    ''' For example, setting energiaExtra = 10 and energiaExtraSpecified = True, and leaving the
    ''' rest untouched, writes a mese element that contains only energiaExtra.
    ''' </summary>
    Private energiaExtraField As Decimal
    Private energiaExtraFieldSpecified As Boolean

    Public Property energiaProdotta() As Decimal
        Get
            Return energiaProdottaField
        End Get
        Set(value As Decimal)
            energiaProdottaField = value
        End Set
    End Property

    ''' <summary>
    ''' The serializer links this flag to energiaProdotta by its name, so renaming one without the
    ''' other breaks the pairing and the value is then always written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaProdottaSpecified() As Boolean
        Get
            Return energiaProdottaFieldSpecified
        End Get
        Set(value As Boolean)
            energiaProdottaFieldSpecified = value
        End Set
    End Property

    Public Property energiaUtileH() As Decimal
        Get
            Return energiaUtileHField
        End Get
        Set(value As Decimal)
            energiaUtileHField = value
        End Set
    End Property

    ''' <summary>
    ''' Set to True by the serializer only when an energiaUtileH element is present in the XML being
    ''' read.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaUtileHSpecified() As Boolean
        Get
            Return energiaUtileHFieldSpecified
        End Get
        Set(value As Boolean)
            energiaUtileHFieldSpecified = value
        End Set
    End Property

    Public Property energiaUtileW() As Decimal
        Get
            Return energiaUtileWField
        End Get
        Set(value As Decimal)
            energiaUtileWField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaUtileWSpecified() As Boolean
        Get
            Return energiaUtileWFieldSpecified
        End Get
        Set(value As Boolean)
            energiaUtileWFieldSpecified = value
        End Set
    End Property

    Public Property energiaExtra() As Decimal
        Get
            Return energiaExtraField
        End Get
        Set(value As Decimal)
            energiaExtraField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaExtraSpecified() As Boolean
        Get
            Return energiaExtraFieldSpecified
        End Get
        Set(value As Boolean)
            energiaExtraFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same eight members as typeSolareTermicoRisultatiMese but shares no base with it, so a
''' change to one must be repeated in the other by hand.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")>
Public Class typeSolareTermicoRisultatiValoriAnnuali
    Private energiaProdottaField As Decimal
    ''' <summary>
    ''' All flags default to False, so an annual entry built in code writes no values until its
    ''' flags are set.
    ''' </summary>
    Private energiaProdottaFieldSpecified As Boolean
    Private energiaUtileHField As Decimal
    Private energiaUtileHFieldSpecified As Boolean
    Private energiaUtileWField As Decimal
    Private energiaUtileWFieldSpecified As Boolean
    Private energiaExtraField As Decimal
    Private energiaExtraFieldSpecified As Boolean

    Public Property energiaProdotta() As Decimal
        Get
            Return energiaProdottaField
        End Get
        Set(value As Decimal)
            energiaProdottaField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaProdottaSpecified() As Boolean
        Get
            Return energiaProdottaFieldSpecified
        End Get
        Set(value As Boolean)
            energiaProdottaFieldSpecified = value
        End Set
    End Property

    Public Property energiaUtileH() As Decimal
        Get
            Return energiaUtileHField
        End Get
        Set(value As Decimal)
            energiaUtileHField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaUtileHSpecified() As Boolean
        Get
            Return energiaUtileHFieldSpecified
        End Get
        Set(value As Boolean)
            energiaUtileHFieldSpecified = value
        End Set
    End Property

    Public Property energiaUtileW() As Decimal
        Get
            Return energiaUtileWField
        End Get
        Set(value As Decimal)
            energiaUtileWField = value
        End Set
    End Property

    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaUtileWSpecified() As Boolean
        Get
            Return energiaUtileWFieldSpecified
        End Get
        Set(value As Boolean)
            energiaUtileWFieldSpecified = value
        End Set
    End Property

    Public Property energiaExtra() As Decimal
        Get
            Return energiaExtraField
        End Get
        Set(value As Decimal)
            energiaExtraField = value
        End Set
    End Property

    ''' <summary>
    ''' Like the other three flags, this one is invisible in the XML and only controls whether
    ''' energiaExtra is written.
    ''' </summary>
    <System.Xml.Serialization.XmlIgnore()>
    Public Property energiaExtraSpecified() As Boolean
        Get
            Return energiaExtraFieldSpecified
        End Get
        Set(value As Boolean)
            energiaExtraFieldSpecified = value
        End Set
    End Property
End Class

''' <summary>
''' Describes a storage unit and holds its loss results. All members except ubicazione are Decimal
''' and are always written.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeAccumulo
    Private dispersioneTermicaField As Decimal
    Private temperaturaMediaField As Decimal
    Private volumeField As Decimal
    ''' <summary>
    ''' SByte accepts -128 to 127, while typeGeneratore.ubicazione is a UInteger. The same element
    ''' name therefore accepts different ranges in the two types.
    ''' </summary>
    Private ubicazioneField As SByte
    ''' <summary>
    ''' When this is Nothing, no risultati element is written; on read it stays Nothing if the
    ''' element is absent.
    ''' </summary>
    Private risultatiField As typeAccumuloRisultati

    Public Property dispersioneTermica() As Decimal
        Get
            Return dispersioneTermicaField
        End Get
        Set(value As Decimal)
            dispersioneTermicaField = value
        End Set
    End Property

    Public Property temperaturaMedia() As Decimal
        Get
            Return temperaturaMediaField
        End Get
        Set(value As Decimal)
            temperaturaMediaField = value
        End Set
    End Property

    Public Property volume() As Decimal
        Get
            Return volumeField
        End Get
        Set(value As Decimal)
            volumeField = value
        End Set
    End Property

    Public Property ubicazione() As SByte
        Get
            Return ubicazioneField
        End Get
        Set(value As SByte)
            ubicazioneField = value
        End Set
    End Property

    Public Property risultati() As typeAccumuloRisultati
        Get
            Return risultatiField
        End Get
        Set(value As typeAccumuloRisultati)
            risultatiField = value
        End Set
    End Property
End Class

''' <summary>
''' An anonymous wrapper whose only member is the loss values, held as a monthly array plus an
''' annual value.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")>
Public Class typeAccumuloRisultati
    Private perditeAccumuloField As typeValoriMensiliAnnuale

    Public Property perditeAccumulo() As typeValoriMensiliAnnuale
        Get
            Return perditeAccumuloField
        End Get
        Set(value As typeValoriMensiliAnnuale)
            perditeAccumuloField = value
        End Set
    End Property
End Class

''' <summary>
''' Unlike typeValoriMensili, this type wraps its array: the entries appear as valore children
''' inside a valoriMensili element. For example, {1, 2, 3} becomes one valoriMensili element with
''' three valore children.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeValoriMensiliAnnuale
    Private valoriMensiliField() As Decimal
    ''' <summary>
    ''' Stored independently of the array and always written. With monthly values {1, 2, 3} and this
    ''' value left unset, the XML still shows 0, not 6.
    ''' </summary>
    Private valoreAnnualeField As Decimal

    <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
    Public Property valoriMensili() As Decimal()
        Get
            Return valoriMensiliField
        End Get
        Set(value As Decimal())
            valoriMensiliField = value
        End Set
    End Property

    Public Property valoreAnnuale() As Decimal
        Get
            Return valoreAnnualeField
        End Get
        Set(value As Decimal)
            valoreAnnualeField = value
        End Set
    End Property
End Class

''' <summary>
''' Describes one generator and holds its results. It has no link in code to
''' typeGeneratoreCombustione or to the other generator-like types below.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeGeneratore
    ''' <summary>
    ''' The only string here, so it is the only member that is omitted when Nothing; the value-type
    ''' members are always written.
    ''' </summary>
    Private descrizioneField As String
    Private potenzaNominaleField As Decimal
    Private combustibileField As Byte
    ''' <summary>
    ''' UInteger, so only non-negative whole numbers are read successfully; compare the SByte
    ''' ubicazione in typeAccumulo.
    ''' </summary>
    Private ubicazioneField As UInteger
    Private fluidoTermovettoreField As Byte
    ''' <summary>
    ''' Typed as the derived class typeGeneratoreRisultati, so an instance of the base
    ''' typeRisultatiGeneratore cannot be assigned here.
    ''' </summary>
    Private risultatiField As typeGeneratoreRisultati

    Public Property descrizione() As String
        Get
            Return descrizioneField
        End Get
        Set(value As String)
            descrizioneField = value
        End Set
    End Property

    Public Property potenzaNominale() As Decimal
        Get
            Return potenzaNominaleField
        End Get
        Set(value As Decimal)
            potenzaNominaleField = value
        End Set
    End Property

    Public Property combustibile() As Byte
        Get
            Return combustibileField
        End Get
        Set(value As Byte)
            combustibileField = value
        End Set
    End Property

    Public Property ubicazione() As UInteger
        Get
            Return ubicazioneField
        End Get
        Set(value As UInteger)
            ubicazioneField = value
        End Set
    End Property

    Public Property fluidoTermovettore() As Byte
        Get
            Return fluidoTermovettoreField
        End Get
        Set(value As Byte)
            fluidoTermovettoreField = value
        End Set
    End Property

    Public Property risultati() As typeGeneratoreRisultati
        Get
            Return risultatiField
        End Get
        Set(value As typeGeneratoreRisultati)
            risultatiField = value
        End Set
    End Property
End Class

''' <summary>
''' Adds no members: through Inherits it carries SPF, SPFSpecified, valoriMensili and valoriAnnuali,
''' while its own XmlType attribute makes its XML type anonymous. Any change to the base class
''' changes this type's XML content too.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")>
Public Class typeGeneratoreRisultati
    Inherits Termolog.SACE2016.typeRisultatiGeneratore

End Class

''' <summary>
''' Three values with no Specified flags, always written together. No code ties this type to
''' typeGeneratore or typeGeneratoreRisultati.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeGeneratoreCombustione
    ''' <summary>
    ''' A Byte code accepting 0–255; no meaning is attached to the values in this code.
    ''' </summary>
    Private fonteRendimentoField As Byte
    Private rendimentoTermicoNominaleField As Decimal
    Private potenzaAusiliariCaricoNominaleField As Decimal

    Public Property fonteRendimento() As Byte
        Get
            Return fonteRendimentoField
        End Get
        Set(value As Byte)
            fonteRendimentoField = value
        End Set
    End Property

    Public Property rendimentoTermicoNominale() As Decimal
        Get
            Return rendimentoTermicoNominaleField
        End Get
        Set(value As Decimal)
            rendimentoTermicoNominaleField = value
        End Set
    End Property

    Public Property potenzaAusiliariCaricoNominale() As Decimal
        Get
            Return potenzaAusiliariCaricoNominaleField
        End Get
        Set(value As Decimal)
            potenzaAusiliariCaricoNominaleField = value
        End Set
    End Property
End Class

''' <summary>
''' Holds scalar settings plus two Decimal arrays whose items are both named temperature. Each array
''' sits under its own wrapper element, temperaturePozzo or temperatureSorgente, which keeps the two
''' distinguishable on read.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typePompaDiCalore
    Private copNominaleField As Decimal
    Private fonteEnergeticaField As Byte
    Private tipologiaField As Byte
    ''' <summary>
    ''' Always written, even when it is 0, because it has no Specified flag.
    ''' </summary>
    Private temperaturaCutOffField As Decimal
    Private temperaturePozzoField() As Decimal
    Private temperatureSorgenteField() As Decimal

    Public Property copNominale() As Decimal
        Get
            Return copNominaleField
        End Get
        Set(value As Decimal)
            copNominaleField = value
        End Set
    End Property

    Public Property fonteEnergetica() As Byte
        Get
            Return fonteEnergeticaField
        End Get
        Set(value As Byte)
            fonteEnergeticaField = value
        End Set
    End Property

    Public Property tipologia() As Byte
        Get
            Return tipologiaField
        End Get
        Set(value As Byte)
            tipologiaField = value
        End Set
    End Property

    Public Property temperaturaCutOff() As Decimal
        Get
            Return temperaturaCutOffField
        End Get
        Set(value As Decimal)
            temperaturaCutOffField = value
        End Set
    End Property

    ''' <summary>
    ''' Each entry becomes a temperature child of a temperaturePozzo wrapper. The two arrays are not
    ''' required to have the same length.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItem("temperature", IsNullable:=False)>
    Public Property temperaturePozzo() As Decimal()
        Get
            Return temperaturePozzoField
        End Get
        Set(value As Decimal())
            temperaturePozzoField = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the same item name as temperaturePozzo. Only the wrapper element decides which array a
    ''' temperature value is read into.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItem("temperature", IsNullable:=False)>
    Public Property temperatureSorgente() As Decimal()
        Get
            Return temperatureSorgenteField
        End Get
        Set(value As Decimal())
            temperatureSorgenteField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same single member as typeTeleriscaldamento, but is a separate XML type, so neither can
''' stand in for the other.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeCaldaiaElettrica
    Private fattoreDiPerditaField As Decimal

    Public Property fattoreDiPerdita() As Decimal
        Get
            Return fattoreDiPerditaField
        End Get
        Set(value As Decimal)
            fattoreDiPerditaField = value
        End Set
    End Property
End Class

''' <summary>
''' Has the same shape as typeBollitoreElettrico, a single always-written Decimal.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeResistenzaElettrica
    Private potenzaElettricaField As Decimal

    Public Property potenzaElettrica() As Decimal
        Get
            Return potenzaElettricaField
        End Get
        Set(value As Decimal)
            potenzaElettricaField = value
        End Set
    End Property
End Class

''' <summary>
''' Five values with no Specified flags, always written together.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeCogeneratore
    ''' <summary>
    ''' Byte, so a document giving more than 255 units, or a negative count, fails to deserialize.
    ''' </summary>
    Private numeroUnitaCogenerativeField As Byte
    Private tipoMotoreField As Byte
    Private rendimentoElettricoNominaleField As Decimal
    Private rendimentoTermicoNominaleField As Decimal
    Private potenzaElettricaNominaleField As Decimal

    Public Property numeroUnitaCogenerative() As Byte
        Get
            Return numeroUnitaCogenerativeField
        End Get
        Set(value As Byte)
            numeroUnitaCogenerativeField = value
        End Set
    End Property

    Public Property tipoMotore() As Byte
        Get
            Return tipoMotoreField
        End Get
        Set(value As Byte)
            tipoMotoreField = value
        End Set
    End Property

    Public Property rendimentoElettricoNominale() As Decimal
        Get
            Return rendimentoElettricoNominaleField
        End Get
        Set(value As Decimal)
            rendimentoElettricoNominaleField = value
        End Set
    End Property

    Public Property rendimentoTermicoNominale() As Decimal
        Get
            Return rendimentoTermicoNominaleField
        End Get
        Set(value As Decimal)
            rendimentoTermicoNominaleField = value
        End Set
    End Property

    Public Property potenzaElettricaNominale() As Decimal
        Get
            Return potenzaElettricaNominaleField
        End Get
        Set(value As Decimal)
            potenzaElettricaNominaleField = value
        End Set
    End Property
End Class

''' <summary>
''' A single Decimal that is always written; it mirrors typeCaldaiaElettrica member for member.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeTeleriscaldamento
    Private fattoreDiPerditaField As Decimal

    Public Property fattoreDiPerdita() As Decimal
        Get
            Return fattoreDiPerditaField
        End Get
        Set(value As Decimal)
            fattoreDiPerditaField = value
        End Set
    End Property
End Class

''' <summary>
''' Matches typeResistenzaElettrica in shape; the two are kept as distinct XML types.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeBollitoreElettrico
    Private potenzaElettricaField As Decimal

    Public Property potenzaElettrica() As Decimal
        Get
            Return potenzaElettricaField
        End Get
        Set(value As Decimal)
            potenzaElettricaField = value
        End Set
    End Property
End Class

''' <summary>
''' Has one always-written Decimal, so an unset value appears in the XML as 0.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeScaldaAcquaGas
    Private potenzaAusiliariField As Decimal

    Public Property potenzaAusiliari() As Decimal
        Get
            Return potenzaAusiliariField
        End Get
        Set(value As Decimal)
            potenzaAusiliariField = value
        End Set
    End Property
End Class

''' <summary>
''' eta1 is the only array here; eta2 through eta7 are single Decimals that are always written, so
''' unset values appear as 0.
''' </summary>
<System.Serializable(),
 System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"),
 System.Diagnostics.DebuggerStepThrough(),
 System.ComponentModel.DesignerCategory("code"),
 System.Xml.Serialization.XmlType([Namespace]:="http://simatica.it/SaCe"),
 System.Xml.Serialization.XmlRoot([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)>
Public Class typeFattoriCorrezione
    Private eta1Field() As Decimal
    Private eta2Field As Decimal
    Private eta3Field As Decimal
    Private eta4Field As Decimal
    Private eta5Field As Decimal
    Private eta6Field As Decimal
    Private eta7Field As Decimal

    ''' <summary>
    ''' Writes an eta1 wrapper with one valore child per entry. For example, {0.9, 0.95} gives two
    ''' valore elements. The number of entries is not checked.
    ''' </summary>
    <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
    Public Property eta1() As Decimal()
        Get
            Return eta1Field
        End Get
        Set(value As Decimal())
            eta1Field = value
        End Set
    End Property

    ''' <summary>
    ''' Unlike eta1, this and the following eta members hold one value each and have no Specified
    ''' flags.
    ''' </summary>
    Public Property eta2() As Decimal
        Get
            Return eta2Field
        End Get
        Set(value As Decimal)
            eta2Field = value
        End Set
    End Property

    Public Property eta3() As Decimal
        Get
            Return eta3Field
        End Get
        Set(value As Decimal)
            eta3Field = value
        End Set
    End Property

    Public Property eta4() As Decimal
        Get
            Return eta4Field
        End Get
        Set(value As Decimal)
            eta4Field = value
        End Set
    End Property

    Public Property eta5() As Decimal
        Get
            Return eta5Field
        End Get
        Set(value As Decimal)
            eta5Field = value
        End Set
    End Property

    Public Property eta6() As Decimal
        Get
            Return eta6Field
        End Get
        Set(value As Decimal)
            eta6Field = value
        End Set
    End Property

    Public Property eta7() As Decimal
        Get
            Return eta7Field
        End Get
        Set(value As Decimal)
            eta7Field = value
        End Set
    End Property
End Class
End Namespace
