' Holds the data for one serialized XML element, extending ausiliariElettriciType so that whatever
' serializable members the base type has are written and read along with these. It holds repeated
' pompa and tuboPrimario child elements and an optional ventilatori child element. Four attributes
' (id, priorita, tipoSistemaRisc, prioritaTerminali) have no flag and are always written, and the
' string nome is written whenever it is not Nothing. The remaining attributes are each paired with
' an XmlIgnore XxxSpecified flag that decides whether the attribute is written and records whether
' it was read. Every accessor is a direct field store or read, so any consistency between related
' values is left to the code that fills the object.
Namespace CENED_2_0

    ''' <summary>
    ''' Serializable exposes the private fields to field-based serializers, XmlType ties the XML
    ''' type to the datiCalcolo namespace given in the attribute, and DebuggerStepThrough makes the
    ''' debugger skip every accessor below.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"), _
     System.SerializableAttribute(), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")> _
    Public Class sistemiRiscType
        Inherits ausiliariElettriciType

        ''' <summary>
        ''' Backing array for the repeated pompa elements, kept in document order; Nothing or zero
        ''' items means no pompa element is written.
        ''' </summary>
        Private pompaField() As PompaType

        ''' <summary>
        ''' tuboPrimario follows the same rule: each item becomes its own element, and an empty or
        ''' missing array writes none.
        ''' </summary>
        Private tuboPrimarioField() As tuboPrimarioType

        ''' <summary>
        ''' This is a single child object rather than an array; when it is Nothing, the ventilatori
        ''' element is left out.
        ''' </summary>
        Private ventilatoriField As ventilatoriType

        ''' <summary>
        ''' id, priorita and tipoSistemaRisc have no Specified flag, so they are written on every
        ''' serialization, as 0 when never set, and a missing attribute on input leaves 0 in place.
        ''' </summary>
        Private idField As Integer

        Private prioritaField As Integer

        Private tipoSistemaRiscField As Integer

        ''' <summary>
        ''' prioritaTerminali has no flag either, so it is always written, as "false" on a new
        ''' object.
        ''' </summary>
        Private prioritaTerminaliField As Boolean

        ''' <summary>
        ''' tabellare and each field after it come with a Boolean flag. The value reaches the XML
        ''' only while its flag is True, and reading the attribute sets that flag True.
        ''' </summary>
        Private tabellareField As Boolean

        Private tabellareFieldSpecified As Boolean

        ''' <summary>
        ''' The integer codes from here on (tipologiaImpiantoDistribuzione,
        ''' livelloIsolamentoTubazioni and the posizione and posizionamento fields) are stored as
        ''' given; nothing limits them to particular values.
        ''' </summary>
        Private tipologiaImpiantoDistribuzioneField As Integer

        Private tipologiaImpiantoDistribuzioneFieldSpecified As Boolean

        Private livelloIsolamentoTubazioniField As Integer

        ''' <summary>
        ''' livelloIsolamentoTubazioni is written only with its flag True; with the flag False, any
        ''' value stored here is ignored on output.
        ''' </summary>
        Private livelloIsolamentoTubazioniFieldSpecified As Boolean

        Private posizioneImmobiliareAutonomaField As Integer

        Private posizioneImmobiliareAutonomaFieldSpecified As Boolean

        Private posizionamentoTubazioniField As Integer

        Private posizionamentoTubazioniFieldSpecified As Boolean

        Private posizionamentoImpiantoField As Integer

        Private posizionamentoImpiantoFieldSpecified As Boolean

        Private posizionamentoMontantiField As Integer

        Private posizionamentoMontantiFieldSpecified As Boolean

        ''' <summary>
        ''' temperaturaMandataProgettoTabellare and temperaturaRitornoProgettoTabellare are separate
        ''' optional values with separate flags. Either one can be written without the other, and
        ''' nothing here relates their values.
        ''' </summary>
        Private temperaturaMandataProgettoTabellareField As Double

        Private temperaturaMandataProgettoTabellareFieldSpecified As Boolean

        Private temperaturaRitornoProgettoTabellareField As Double

        Private temperaturaRitornoProgettoTabellareFieldSpecified As Boolean

        ''' <summary>
        ''' As with the other integer codes, a missing modalitaFunzionamentoPompe attribute leaves 0
        ''' here and the flag False; only the flag separates that case from an explicit 0.
        ''' </summary>
        Private modalitaFunzionamentoPompeField As Integer

        Private modalitaFunzionamentoPompeFieldSpecified As Boolean

        ''' <summary>
        ''' potenzaNominaleTotale, potenzaElettricaAssorbitaTabellare and potenzaScambiatore are
        ''' plain Doubles; this class applies no sum, conversion or limit to them.
        ''' </summary>
        Private potenzaNominaleTotaleField As Double

        Private potenzaNominaleTotaleFieldSpecified As Boolean

        ''' <summary>
        ''' potenzaElettricaAssorbitaTabellare and potenzaNominaleTotale have separate flags, so one
        ''' can be present in the XML while the other is absent.
        ''' </summary>
        Private potenzaElettricaAssorbitaTabellareField As Double

        Private potenzaElettricaAssorbitaTabellareFieldSpecified As Boolean

        Private potenzaScambiatoreField As Double

        Private potenzaScambiatoreFieldSpecified As Boolean

        ''' <summary>
        ''' The five values potenzaPompaP2, potenzaIdraulicaP2, rendimentoPompaP2, prevalenzaPompaP2
        ''' and portataPompaP2 are independent and each has its own flag. For example, setting only
        ''' potenzaPompaP2 = 0.75 with its flag True writes that one attribute and omits the other
        ''' four.
        ''' </summary>
        Private potenzaPompaP2Field As Double

        Private potenzaPompaP2FieldSpecified As Boolean

        Private potenzaIdraulicaP2Field As Double

        Private potenzaIdraulicaP2FieldSpecified As Boolean

        ''' <summary>
        ''' rendimentoPompaP2 is stored, not calculated; nothing here derives it from
        ''' potenzaIdraulicaP2 or potenzaPompaP2.
        ''' </summary>
        Private rendimentoPompaP2Field As Double

        Private rendimentoPompaP2FieldSpecified As Boolean

        Private prevalenzaPompaP2Field As Double

        Private prevalenzaPompaP2FieldSpecified As Boolean

        Private portataPompaP2Field As Double

        Private portataPompaP2FieldSpecified As Boolean

        ''' <summary>
        ''' w_stg_cf_punto follows the same value-and-flag rule as the other Doubles.
        ''' </summary>
        Private w_stg_cf_puntoField As Double

        Private w_stg_cf_puntoFieldSpecified As Boolean

        ''' <summary>
        ''' Unlike id, rifCentraleTermica is optional: with its flag False the attribute is omitted
        ''' rather than written as 0, and nothing here checks it against any other object.
        ''' </summary>
        Private rifCentraleTermicaField As Integer

        Private rifCentraleTermicaFieldSpecified As Boolean

        ''' <summary>
        ''' pianiImpianto accepts any Integer, including 0 or negative numbers, and is written
        ''' unchanged when its flag is True.
        ''' </summary>
        Private pianiImpiantoField As Integer

        Private pianiImpiantoFieldSpecified As Boolean

        ''' <summary>
        ''' regolazioneMandata is an integer code stored without range checks; a missing attribute
        ''' leaves 0 with the flag False.
        ''' </summary>
        Private regolazioneMandataField As Integer

        Private regolazioneMandataFieldSpecified As Boolean

        ''' <summary>
        ''' temperaturaMandataPrimaria is independent of the tabellare temperatures above; each
        ''' keeps its own field and flag.
        ''' </summary>
        Private temperaturaMandataPrimariaField As Double

        Private temperaturaMandataPrimariaFieldSpecified As Boolean

        ''' <summary>
        ''' calcoloSemplificatoCondotte with its flag True and value False is written as "false",
        ''' unlike leaving the flag False, which writes nothing.
        ''' </summary>
        Private calcoloSemplificatoCondotteField As Boolean

        Private calcoloSemplificatoCondotteFieldSpecified As Boolean

        ''' <summary>
        ''' This trio of optional attributes is declared separately in this class, in
        ''' sistemaImpiantisticoRiscZonaType and in sistemaImpiantisticoVentZonaType; nothing copies
        ''' values between them.
        ''' </summary>
        Private destinazioneVelocitaAriaField As Integer

        Private destinazioneVelocitaAriaFieldSpecified As Boolean

        Private velocitaAriaCondottaField As Double

        Private velocitaAriaCondottaFieldSpecified As Boolean

        Private conduttivitaCondottaField As Double

        Private conduttivitaCondottaFieldSpecified As Boolean

        ''' <summary>
        ''' tipoImpianto is optional, while tipoSistemaRisc above is always written; the two are
        ''' unrelated fields here.
        ''' </summary>
        Private tipoImpiantoField As Integer

        Private tipoImpiantoFieldSpecified As Boolean

        ''' <summary>
        ''' nome has no Specified flag; as a reference type, it is omitted when Nothing and
        ''' otherwise written as given.
        ''' </summary>
        Private nomeField As String

        ''' <summary>
        ''' This is the last optional pair, and it keeps the same value-and-flag rule as the rest.
        ''' </summary>
        Private edificioPrevalenzaResidenzialeField As Boolean

        Private edificioPrevalenzaResidenzialeFieldSpecified As Boolean

        ''' <summary>
        ''' Naming the element on the array writes each pompa item as its own element directly
        ''' inside this one, with no wrapper element, and reading gathers them back into one array.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("pompa")> _
        Public Property pompa() As PompaType()
            Get
                ' Returns the stored array itself, not a copy, so edits to its items change this
                ' object.
                Return Me.pompaField
            End Get
            Set
                ' Stores the caller's array reference as given, with no copy and no check for
                ' Nothing or item content.
                Me.pompaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlElementAttribute("tuboPrimario")> _
        Public Property tuboPrimario() As tuboPrimarioType()
            Get
                Return Me.tuboPrimarioField
            End Get
            Set
                Me.tuboPrimarioField = value
            End Set
        End Property

        ''' <summary>
        ''' No XML attribute is applied, so the serializer treats ventilatori as a child element
        ''' named after the property.
        ''' </summary>
        Public Property ventilatori() As ventilatoriType
            Get
                Return Me.ventilatoriField
            End Get
            Set
                Me.ventilatoriField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlAttribute with no name uses the property name as the attribute name, so renaming a
        ''' property renames its attribute in the XML.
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

        ''' <summary>
        ''' priorita is always written, so two objects never given a priority both serialize
        ''' priorita="0"; nothing here compares priorities across objects.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property priorita() As Integer
            Get
                Return Me.prioritaField
            End Get
            Set
                Me.prioritaField = value
            End Set
        End Property

        ''' <summary>
        ''' tipoSistemaRisc is likewise always written and accepts any Integer without checking it
        ''' against a known set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoSistemaRisc() As Integer
            Get
                Return Me.tipoSistemaRiscField
            End Get
            Set
                Me.tipoSistemaRiscField = value
            End Set
        End Property

        ''' <summary>
        ''' prioritaTerminali False is still emitted as prioritaTerminali="false", because there is
        ''' no flag to suppress it.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property prioritaTerminali() As Boolean
            Get
                Return Me.prioritaTerminaliField
            End Get
            Set
                Me.prioritaTerminaliField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tabellare() As Boolean
            Get
                Return Me.tabellareField
            End Get
            Set
                Me.tabellareField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag out of the XML. The serializer finds it by the property name
        ''' plus the Specified suffix, so both names must change together.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tabellareSpecified() As Boolean
            Get
                Return Me.tabellareFieldSpecified
            End Get
            Set
                ' Clearing the flag hides the value from the output without resetting the stored
                ' tabellare value.
                Me.tabellareFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipologiaImpiantoDistribuzione() As Integer
            Get
                Return Me.tipologiaImpiantoDistribuzioneField
            End Get
            Set
                Me.tipologiaImpiantoDistribuzioneField = value
            End Set
        End Property

        ''' <summary>
        ''' As with every flag, a document that omits tipologiaImpiantoDistribuzione leaves this
        ''' False and the value at 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipologiaImpiantoDistribuzioneSpecified() As Boolean
            Get
                Return Me.tipologiaImpiantoDistribuzioneFieldSpecified
            End Get
            Set
                Me.tipologiaImpiantoDistribuzioneFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property livelloIsolamentoTubazioni() As Integer
            Get
                Return Me.livelloIsolamentoTubazioniField
            End Get
            Set
                Me.livelloIsolamentoTubazioniField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property livelloIsolamentoTubazioniSpecified() As Boolean
            Get
                Return Me.livelloIsolamentoTubazioniFieldSpecified
            End Get
            Set
                Me.livelloIsolamentoTubazioniFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posizioneImmobiliareAutonoma() As Integer
            Get
                Return Me.posizioneImmobiliareAutonomaField
            End Get
            Set
                Me.posizioneImmobiliareAutonomaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property posizioneImmobiliareAutonomaSpecified() As Boolean
            Get
                Return Me.posizioneImmobiliareAutonomaFieldSpecified
            End Get
            Set
                Me.posizioneImmobiliareAutonomaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posizionamentoTubazioni() As Integer
            Get
                Return Me.posizionamentoTubazioniField
            End Get
            Set
                Me.posizionamentoTubazioniField = value
            End Set
        End Property

        ''' <summary>
        ''' posizionamentoTubazioni, posizionamentoImpianto and posizionamentoMontanti each carry
        ''' their own flag; setting one does not mark the others present.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property posizionamentoTubazioniSpecified() As Boolean
            Get
                Return Me.posizionamentoTubazioniFieldSpecified
            End Get
            Set
                Me.posizionamentoTubazioniFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posizionamentoImpianto() As Integer
            Get
                Return Me.posizionamentoImpiantoField
            End Get
            Set
                Me.posizionamentoImpiantoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property posizionamentoImpiantoSpecified() As Boolean
            Get
                Return Me.posizionamentoImpiantoFieldSpecified
            End Get
            Set
                Me.posizionamentoImpiantoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property posizionamentoMontanti() As Integer
            Get
                Return Me.posizionamentoMontantiField
            End Get
            Set
                Me.posizionamentoMontantiField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property posizionamentoMontantiSpecified() As Boolean
            Get
                Return Me.posizionamentoMontantiFieldSpecified
            End Get
            Set
                Me.posizionamentoMontantiFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property temperaturaMandataProgettoTabellare() As Double
            Get
                Return Me.temperaturaMandataProgettoTabellareField
            End Get
            Set
                Me.temperaturaMandataProgettoTabellareField = value
            End Set
        End Property

        ''' <summary>
        ''' Set this True together with the value to emit the temperature; a new object starts with
        ''' it False.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property temperaturaMandataProgettoTabellareSpecified() As Boolean
            Get
                Return Me.temperaturaMandataProgettoTabellareFieldSpecified
            End Get
            Set
                Me.temperaturaMandataProgettoTabellareFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property temperaturaRitornoProgettoTabellare() As Double
            Get
                Return Me.temperaturaRitornoProgettoTabellareField
            End Get
            Set
                Me.temperaturaRitornoProgettoTabellareField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property temperaturaRitornoProgettoTabellareSpecified() As Boolean
            Get
                Return Me.temperaturaRitornoProgettoTabellareFieldSpecified
            End Get
            Set
                Me.temperaturaRitornoProgettoTabellareFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property modalitaFunzionamentoPompe() As Integer
            Get
                Return Me.modalitaFunzionamentoPompeField
            End Get
            Set
                Me.modalitaFunzionamentoPompeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property modalitaFunzionamentoPompeSpecified() As Boolean
            Get
                ' After reading a document, test this flag before using
                ' modalitaFunzionamentoPompe, since an absent attribute and a real 0 give the same
                ' value.
                Return Me.modalitaFunzionamentoPompeFieldSpecified
            End Get
            Set
                Me.modalitaFunzionamentoPompeFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaNominaleTotale() As Double
            Get
                Return Me.potenzaNominaleTotaleField
            End Get
            Set
                Me.potenzaNominaleTotaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaNominaleTotaleSpecified() As Boolean
            Get
                Return Me.potenzaNominaleTotaleFieldSpecified
            End Get
            Set
                Me.potenzaNominaleTotaleFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaElettricaAssorbitaTabellare() As Double
            Get
                Return Me.potenzaElettricaAssorbitaTabellareField
            End Get
            Set
                Me.potenzaElettricaAssorbitaTabellareField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaElettricaAssorbitaTabellareSpecified() As Boolean
            Get
                Return Me.potenzaElettricaAssorbitaTabellareFieldSpecified
            End Get
            Set
                Me.potenzaElettricaAssorbitaTabellareFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaScambiatore() As Double
            Get
                Return Me.potenzaScambiatoreField
            End Get
            Set
                Me.potenzaScambiatoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaScambiatoreSpecified() As Boolean
            Get
                Return Me.potenzaScambiatoreFieldSpecified
            End Get
            Set
                Me.potenzaScambiatoreFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaPompaP2() As Double
            Get
                Return Me.potenzaPompaP2Field
            End Get
            Set
                ' Storing a value does not set potenzaPompaP2Specified; both must be assigned for
                ' the value to reach the output.
                Me.potenzaPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaPompaP2Specified() As Boolean
            Get
                Return Me.potenzaPompaP2FieldSpecified
            End Get
            Set
                Me.potenzaPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property potenzaIdraulicaP2() As Double
            Get
                Return Me.potenzaIdraulicaP2Field
            End Get
            Set
                Me.potenzaIdraulicaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property potenzaIdraulicaP2Specified() As Boolean
            Get
                Return Me.potenzaIdraulicaP2FieldSpecified
            End Get
            Set
                Me.potenzaIdraulicaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rendimentoPompaP2() As Double
            Get
                Return Me.rendimentoPompaP2Field
            End Get
            Set
                ' Any Double is accepted here, including values above 1 or below 0; no check is
                ' made.
                Me.rendimentoPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rendimentoPompaP2Specified() As Boolean
            Get
                Return Me.rendimentoPompaP2FieldSpecified
            End Get
            Set
                Me.rendimentoPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property prevalenzaPompaP2() As Double
            Get
                ' Returns prevalenzaPompaP2 exactly as stored, with no unit conversion.
                Return Me.prevalenzaPompaP2Field
            End Get
            Set
                Me.prevalenzaPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property prevalenzaPompaP2Specified() As Boolean
            Get
                Return Me.prevalenzaPompaP2FieldSpecified
            End Get
            Set
                Me.prevalenzaPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property portataPompaP2() As Double
            Get
                Return Me.portataPompaP2Field
            End Get
            Set
                ' portataPompaP2 is written with invariant formatting; for example, 1.2 becomes
                ' portataPompaP2="1.2" whatever the current culture.
                Me.portataPompaP2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property portataPompaP2Specified() As Boolean
            Get
                Return Me.portataPompaP2FieldSpecified
            End Get
            Set
                Me.portataPompaP2FieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property w_stg_cf_punto() As Double
            Get
                Return Me.w_stg_cf_puntoField
            End Get
            Set
                Me.w_stg_cf_puntoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property w_stg_cf_puntoSpecified() As Boolean
            Get
                Return Me.w_stg_cf_puntoFieldSpecified
            End Get
            Set
                Me.w_stg_cf_puntoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property rifCentraleTermica() As Integer
            Get
                Return Me.rifCentraleTermicaField
            End Get
            Set
                Me.rifCentraleTermicaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property rifCentraleTermicaSpecified() As Boolean
            Get
                Return Me.rifCentraleTermicaFieldSpecified
            End Get
            Set
                ' The serializer sets this True when it reads a rifCentraleTermica attribute; code
                ' that builds the object must set it for the value to be written.
                Me.rifCentraleTermicaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property pianiImpianto() As Integer
            Get
                Return Me.pianiImpiantoField
            End Get
            Set
                Me.pianiImpiantoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property pianiImpiantoSpecified() As Boolean
            Get
                Return Me.pianiImpiantoFieldSpecified
            End Get
            Set
                Me.pianiImpiantoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property regolazioneMandata() As Integer
            Get
                Return Me.regolazioneMandataField
            End Get
            Set
                Me.regolazioneMandataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property regolazioneMandataSpecified() As Boolean
            Get
                Return Me.regolazioneMandataFieldSpecified
            End Get
            Set
                Me.regolazioneMandataFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property temperaturaMandataPrimaria() As Double
            Get
                Return Me.temperaturaMandataPrimariaField
            End Get
            Set
                ' Stored unchanged; with its flag True and no value ever set, it is written as 0.
                Me.temperaturaMandataPrimariaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property temperaturaMandataPrimariaSpecified() As Boolean
            Get
                Return Me.temperaturaMandataPrimariaFieldSpecified
            End Get
            Set
                Me.temperaturaMandataPrimariaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property calcoloSemplificatoCondotte() As Boolean
            Get
                Return Me.calcoloSemplificatoCondotteField
            End Get
            Set
                Me.calcoloSemplificatoCondotteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property calcoloSemplificatoCondotteSpecified() As Boolean
            Get
                Return Me.calcoloSemplificatoCondotteFieldSpecified
            End Get
            Set
                Me.calcoloSemplificatoCondotteFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property destinazioneVelocitaAria() As Integer
            Get
                Return Me.destinazioneVelocitaAriaField
            End Get
            Set
                ' Writing destinazioneVelocitaAria here has no effect on the property of the same
                ' name in the zone-level classes.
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
                ' Each of these flags is independent: conduttivitaCondotta may be written while
                ' velocitaAriaCondotta stays omitted.
                Me.conduttivitaCondottaFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property tipoImpianto() As Integer
            Get
                Return Me.tipoImpiantoField
            End Get
            Set
                Me.tipoImpiantoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property tipoImpiantoSpecified() As Boolean
            Get
                ' tipoImpiantoSpecified must be True for tipoImpianto to appear, even when the
                ' value is non-zero: a value of 2 with the flag False is not written.
                Return Me.tipoImpiantoFieldSpecified
            End Get
            Set
                Me.tipoImpiantoFieldSpecified = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                ' Accepts Nothing, which removes the nome attribute from the output.
                Me.nomeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlAttributeAttribute()> _
        Public Property edificioPrevalenzaResidenziale() As Boolean
            Get
                Return Me.edificioPrevalenzaResidenzialeField
            End Get
            Set
                Me.edificioPrevalenzaResidenzialeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property edificioPrevalenzaResidenzialeSpecified() As Boolean
            Get
                Return Me.edificioPrevalenzaResidenzialeFieldSpecified
            End Get
            Set
                ' Defaults to False on a new object, so edificioPrevalenzaResidenziale is not
                ' written until this is set True.
                Me.edificioPrevalenzaResidenzialeFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
