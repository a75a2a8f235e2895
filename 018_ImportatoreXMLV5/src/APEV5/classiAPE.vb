' Serializable data classes that XmlSerializer maps to and from XML elements, one class per
' complex element, with property names used as child element names. Each class is a set of private
' fields behind plain get/set properties. None of them validates anything, so the only range
' checks are the ones implied by the CLR types chosen (Byte, SByte, UInteger, Decimal, Boolean)
' when XmlSerializer converts element text. Optional numeric elements are paired with an XmlIgnore
' Boolean ending in Specified, which the serializer sets on read and checks on write. Classes nest
' by reference: component classes point to result objects, circuits hold tubazione arrays, and
' typeRisultatiGeneratore holds a monthly array plus one annual entry.
Namespace APEV5


    ''' <summary>
    ''' Every class in the namespace has this attribute set. Serializable permits runtime
    ''' serialization of the private fields, DebuggerStepThrough makes the debugger skip the trivial
    ''' accessors, and DesignerCategory code stops the IDE from opening the class in a designer.
    ''' There is no XmlType name override, so XmlSerializer uses the class name as the type name and
    ''' each property name as its element name. Renaming a property therefore changes the XML that
    ''' is read and written.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeGeneratore

        ''' <summary>
        ''' A String is a reference type, so an absent descrizione element leaves this field as
        ''' Nothing after deserialization, and a Nothing value is not emitted when writing.
        ''' </summary>
        Private descrizioneField As String

        ''' <summary>
        ''' This Decimal has no Specified partner, so it is always written, even when it is 0. A
        ''' missing element reads back as 0, which cannot be told apart from an explicit 0.
        ''' XmlSerializer parses it culture-invariantly: "24.5" gives 24.5, while "24,5" makes
        ''' Deserialize throw an InvalidOperationException.
        ''' </summary>
        Private potenzaNominaleField As Decimal

        ''' <summary>
        ''' A Byte holds only 0 to 255. An element text of "300" or "-1" makes Deserialize throw
        ''' instead of clamping the value.
        ''' </summary>
        Private combustibileField As Byte

        ''' <summary>
        ''' The range is 0 to 4294967295, and negative text is rejected on read.
        ''' typeAccumulo.ubicazione uses the same element name but is an SByte (-128 to 127).
        ''' Copying 200 from here into it with CSByte throws an OverflowException.
        ''' </summary>
        Private ubicazioneField As UInteger

        ''' <summary>
        ''' Like combustibile, this stores a whole-number code in a Byte, so fractional or
        ''' out-of-range text fails deserialization.
        ''' </summary>
        Private fluidoTermovettoreField As Byte

        ''' <summary>
        ''' This is a reference to a separate object. It stays Nothing when the XML has no risultati
        ''' element, so callers must test it before reading anything inside it.
        ''' </summary>
        Private risultatiField As typeGeneratoreRisultati

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property potenzaNominale() As Decimal
            Get
                Return Me.potenzaNominaleField
            End Get
            Set
                Me.potenzaNominaleField = value
            End Set
        End Property

        Public Property combustibile() As Byte
            Get
                Return Me.combustibileField
            End Get
            Set
                Me.combustibileField = value
            End Set
        End Property

        Public Property ubicazione() As UInteger
            Get
                Return Me.ubicazioneField
            End Get
            Set
                Me.ubicazioneField = value
            End Set
        End Property

        Public Property fluidoTermovettore() As Byte
            Get
                Return Me.fluidoTermovettoreField
            End Get
            Set
                Me.fluidoTermovettoreField = value
            End Set
        End Property

        Public Property risultati() As typeGeneratoreRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                ' The setter stores the reference without copying it, so a result object assigned
                ' to two generators is shared, and a change through one is seen by both.
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds four numeric values and an optional result reference. The only integer field is a
    ''' signed SByte, unlike the unsigned location fields in the other classes.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeAccumulo

        ''' <summary>
        ''' None of the three Decimal values below has a Specified partner. Each is serialized every
        ''' time, including as 0, and an absent element reads back as 0.
        ''' </summary>
        Private dispersioneTermicaField As Decimal

        Private temperaturaMediaField As Decimal

        Private volumeField As Decimal

        ''' <summary>
        ''' SByte accepts -128 to 127, so "-5" is valid, but "130" fails on read. Code that moves
        ''' values between this and the UInteger ubicazione fields elsewhere has to convert
        ''' explicitly.
        ''' </summary>
        Private ubicazioneField As SByte

        ''' <summary>
        ''' This is Nothing when the risultati element is absent, as in typeGeneratore.
        ''' </summary>
        Private risultatiField As typeAccumuloRisultati

        Public Property dispersioneTermica() As Decimal
            Get
                Return Me.dispersioneTermicaField
            End Get
            Set
                Me.dispersioneTermicaField = value
            End Set
        End Property

        Public Property temperaturaMedia() As Decimal
            Get
                Return Me.temperaturaMediaField
            End Get
            Set
                Me.temperaturaMediaField = value
            End Set
        End Property

        Public Property volume() As Decimal
            Get
                Return Me.volumeField
            End Get
            Set
                Me.volumeField = value
            End Set
        End Property

        Public Property ubicazione() As SByte
            Get
                Return Me.ubicazioneField
            End Get
            Set
                Me.ubicazioneField = value
            End Set
        End Property

        Public Property risultati() As typeAccumuloRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Unlike typeGeneratore and typeAccumulo, this class has no risultati reference, so it carries
    ''' only the five input values declared here.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeCogeneratore

        ''' <summary>
        ''' A Byte count allows at most 255. Nothing rejects 0, so a caller that divides by this
        ''' count must guard against 0 itself.
        ''' </summary>
        Private numeroUnitaCogenerativeField As Byte

        Private tipoMotoreField As Byte

        ''' <summary>
        ''' The setter accepts any Decimal, including negative numbers or values above any physical
        ''' bound. Any range rule has to be enforced by the code that consumes the object.
        ''' </summary>
        Private rendimentoElettricoNominaleField As Decimal

        Private rendimentoTermicoNominaleField As Decimal

        Private potenzaElettricaNominaleField As Decimal

        Public Property numeroUnitaCogenerative() As Byte
            Get
                Return Me.numeroUnitaCogenerativeField
            End Get
            Set
                Me.numeroUnitaCogenerativeField = value
            End Set
        End Property

        Public Property tipoMotore() As Byte
            Get
                Return Me.tipoMotoreField
            End Get
            Set
                Me.tipoMotoreField = value
            End Set
        End Property

        Public Property rendimentoElettricoNominale() As Decimal
            Get
                Return Me.rendimentoElettricoNominaleField
            End Get
            Set
                Me.rendimentoElettricoNominaleField = value
            End Set
        End Property

        Public Property rendimentoTermicoNominale() As Decimal
            Get
                Return Me.rendimentoTermicoNominaleField
            End Get
            Set
                Me.rendimentoTermicoNominaleField = value
            End Set
        End Property

        Public Property potenzaElettricaNominale() As Decimal
            Get
                Return Me.potenzaElettricaNominaleField
            End Get
            Set
                Me.potenzaElettricaNominaleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Groups seven values. eta1 is serialized as a list of valore children, while eta2 through
    ''' eta7 are single Decimal elements that are always written.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeFattoriCorrezione

        ''' <summary>
        ''' This array field is Nothing until it is assigned or deserialized from a present eta1
        ''' element.
        ''' </summary>
        Private eta1Field() As Decimal

        ''' <summary>
        ''' eta2 through eta7 have no Specified partners. An omitted element yields 0, and writing
        ''' always emits all six.
        ''' </summary>
        Private eta2Field As Decimal

        Private eta3Field As Decimal

        Private eta4Field As Decimal

        Private eta5Field As Decimal

        Private eta6Field As Decimal

        Private eta7Field As Decimal

        ''' <summary>
        ''' XmlArrayItem makes eta1 a wrapper element with one valore child per entry. For example,
        ''' &lt;eta1&gt;&lt;valore&gt;0.9&lt;/valore&gt;&lt;valore&gt;1.1&lt;/valore&gt;&lt;/eta1&gt;
        ''' reads as a two-element array. The length is not checked, so consumers that index it must
        ''' test the length, and must test for Nothing when eta1 is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property eta1() As Decimal()
            Get
                Return Me.eta1Field
            End Get
            Set
                Me.eta1Field = value
            End Set
        End Property

        Public Property eta2() As Decimal
            Get
                Return Me.eta2Field
            End Get
            Set
                Me.eta2Field = value
            End Set
        End Property

        Public Property eta3() As Decimal
            Get
                Return Me.eta3Field
            End Get
            Set
                Me.eta3Field = value
            End Set
        End Property

        Public Property eta4() As Decimal
            Get
                Return Me.eta4Field
            End Get
            Set
                Me.eta4Field = value
            End Set
        End Property

        Public Property eta5() As Decimal
            Get
                Return Me.eta5Field
            End Get
            Set
                Me.eta5Field = value
            End Set
        End Property

        Public Property eta6() As Decimal
            Get
                Return Me.eta6Field
            End Get
            Set
                Me.eta6Field = value
            End Set
        End Property

        Public Property eta7() As Decimal
            Get
                Return Me.eta7Field
            End Get
            Set
                Me.eta7Field = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Combines the eer value and the tipologia code with a nested typeFattoriCorrezione object,
    ''' which is held by reference.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeMacchinaFrigorifera

        ''' <summary>
        ''' A Decimal without a Specified partner, so an absent eer element reads back as 0, which a
        ''' consumer dividing by it would need to guard against.
        ''' </summary>
        Private eerField As Decimal

        Private tipologiaField As Byte

        ''' <summary>
        ''' This is Nothing when fattoriCorrezione is absent from the XML, so consumers reading eta
        ''' values through it must check it first.
        ''' </summary>
        Private fattoriCorrezioneField As typeFattoriCorrezione

        Public Property eer() As Decimal
            Get
                Return Me.eerField
            End Get
            Set
                Me.eerField = value
            End Set
        End Property

        Public Property tipologia() As Byte
            Get
                Return Me.tipologiaField
            End Get
            Set
                Me.tipologiaField = value
            End Set
        End Property

        Public Property fattoriCorrezione() As typeFattoriCorrezione
            Get
                Return Me.fattoriCorrezioneField
            End Get
            Set
                Me.fattoriCorrezioneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a description, three Boolean flags, one Decimal efficiency value and a risultati
    ''' reference.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeUTA

        Private descrizioneField As String

        ''' <summary>
        ''' XmlSerializer reads Booleans with XmlConvert rules: "true", "false", "1" and "0" are
        ''' accepted, and "yes" throws. Values are written back as "true" or "false".
        ''' </summary>
        Private recuperatoreField As Boolean

        ''' <summary>
        ''' This value is stored independently of recuperatore. The class does not link the two, so
        ''' recuperatore False with a nonzero efficiency is kept and serialized unchanged.
        ''' </summary>
        Private efficienzaRecuperatoreField As Decimal

        Private umidificatoreField As Boolean

        Private deumidificatoreField As Boolean

        ''' <summary>
        ''' This is Nothing unless a risultati element was read or an object was assigned.
        ''' </summary>
        Private risultatiField As typeUTARisultati

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property recuperatore() As Boolean
            Get
                Return Me.recuperatoreField
            End Get
            Set
                Me.recuperatoreField = value
            End Set
        End Property

        Public Property efficienzaRecuperatore() As Decimal
            Get
                Return Me.efficienzaRecuperatoreField
            End Get
            Set
                Me.efficienzaRecuperatoreField = value
            End Set
        End Property

        Public Property umidificatore() As Boolean
            Get
                Return Me.umidificatoreField
            End Get
            Set
                Me.umidificatoreField = value
            End Set
        End Property

        Public Property deumidificatore() As Boolean
            Get
                Return Me.deumidificatoreField
            End Get
            Set
                Me.deumidificatoreField = value
            End Set
        End Property

        Public Property risultati() As typeUTARisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes a collector set with whole-number codes, Decimal geometry, a UInteger volume and
    ''' an optional risultati reference.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeSolareTermico

        Private tipoCollettoriField As Byte

        Private superficieCollettoriField As Decimal

        ''' <summary>
        ''' Decimal allows fractional values such as 30.5, unlike orientamentoCollettori below,
        ''' which is a Byte code and must be a whole number from 0 to 255.
        ''' </summary>
        Private inclinazioneCollettoriField As Decimal

        Private orientamentoCollettoriField As Byte

        Private circolazioneField As Byte

        ''' <summary>
        ''' As a UInteger, this rejects fractional text: "150.5" fails deserialization, whereas
        ''' typeAccumulo.volume is a Decimal and would accept it.
        ''' </summary>
        Private volumeAccumuloField As UInteger

        Private risultatiField As typeSolareTermicoRisultati

        Public Property tipoCollettori() As Byte
            Get
                Return Me.tipoCollettoriField
            End Get
            Set
                Me.tipoCollettoriField = value
            End Set
        End Property

        Public Property superficieCollettori() As Decimal
            Get
                Return Me.superficieCollettoriField
            End Get
            Set
                Me.superficieCollettoriField = value
            End Set
        End Property

        Public Property inclinazioneCollettori() As Decimal
            Get
                Return Me.inclinazioneCollettoriField
            End Get
            Set
                Me.inclinazioneCollettoriField = value
            End Set
        End Property

        Public Property orientamentoCollettori() As Byte
            Get
                Return Me.orientamentoCollettoriField
            End Get
            Set
                Me.orientamentoCollettoriField = value
            End Set
        End Property

        Public Property circolazione() As Byte
            Get
                Return Me.circolazioneField
            End Get
            Set
                Me.circolazioneField = value
            End Set
        End Property

        Public Property volumeAccumulo() As UInteger
            Get
                Return Me.volumeAccumuloField
            End Get
            Set
                Me.volumeAccumuloField = value
            End Set
        End Property

        Public Property risultati() As typeSolareTermicoRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds a description, rendimento and its fonteRendimento code, a list of tubazione children,
    ''' one scalar temperaturaMediaFluido and an optional risultati reference.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeCircuitoACS

        Private descrizioneField As String

        Private rendimentoField As Decimal

        Private fonteRendimentoField As Byte

        ''' <summary>
        ''' This array is Nothing when listaTubazioni is absent. When the wrapper element is present
        ''' with no children, the result is an empty array.
        ''' </summary>
        Private listaTubazioniField() As typeCircuitoACSTubazione

        Private temperaturaMediaFluidoField As Decimal

        Private risultatiField As typeCircuitoACSRisultati

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property rendimento() As Decimal
            Get
                Return Me.rendimentoField
            End Get
            Set
                Me.rendimentoField = value
            End Set
        End Property

        Public Property fonteRendimento() As Byte
            Get
                Return Me.fonteRendimentoField
            End Get
            Set
                Me.fonteRendimentoField = value
            End Set
        End Property

        ''' <summary>
        ''' Each entry is written as a tubazione child element of listaTubazioni. IsNullable False
        ''' means a Nothing entry is not written as an xsi:nil tubazione element.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("tubazione", IsNullable:=False)>
        Public Property listaTubazioni() As typeCircuitoACSTubazione()
            Get
                Return Me.listaTubazioniField
            End Get
            Set
                Me.listaTubazioniField = value
            End Set
        End Property

        ''' <summary>
        ''' This is a single Decimal here, whereas the same-named property on typeCircuitoIdraulico
        ''' is a Decimal array. Code handling both circuit kinds must branch on the type.
        ''' </summary>
        Public Property temperaturaMediaFluido() As Decimal
            Get
                Return Me.temperaturaMediaFluidoField
            End Get
            Set
                Me.temperaturaMediaFluidoField = value
            End Set
        End Property

        Public Property risultati() As typeCircuitoACSRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType True ties this class to an inline element definition rather than a named
    ''' schema type, so its element name comes from the tubazione XmlArrayItem on the parent. Its
    ''' layout matches typeCircuitoIdraulicoTubazione, but the two share no base type, so converting
    ''' between them means copying field by field.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True)>
    Public Class typeCircuitoACSTubazione

        Private tipoField As Byte

        ''' <summary>
        ''' This Decimal is stored even when presenzaIsolamento is False. The class does not make
        ''' one depend on the other.
        ''' </summary>
        Private trasmittanzaField As Decimal

        Private presenzaIsolamentoField As Boolean

        Private lunghezzaField As Decimal

        ''' <summary>
        ''' This array is read from valore children of temperatureUbicazione. Its length is not
        ''' checked against anything, and it is Nothing when the element is absent.
        ''' </summary>
        Private temperatureUbicazioneField() As Decimal

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property

        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property presenzaIsolamento() As Boolean
            Get
                Return Me.presenzaIsolamentoField
            End Get
            Set
                Me.presenzaIsolamentoField = value
            End Set
        End Property

        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set
                Me.lunghezzaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property temperatureUbicazione() As Decimal()
            Get
                Return Me.temperatureUbicazioneField
            End Get
            Set
                Me.temperatureUbicazioneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mirrors typeCircuitoACS except that temperaturaMediaFluido is a list of values rather than
    ''' one Decimal, and its tubazione entries use their own class.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeCircuitoIdraulico

        Private descrizioneField As String

        Private rendimentoField As Decimal

        Private fonteRendimentoField As Byte

        ''' <summary>
        ''' Populated from tubazione children of listaTubazioni. It is Nothing when the wrapper is
        ''' missing, and an empty array when the wrapper is present with no children.
        ''' </summary>
        Private listaTubazioniField() As typeCircuitoIdraulicoTubazione

        ''' <summary>
        ''' The array length is not tied to the number of tubazione entries or to any other
        ''' collection, so indexing it alongside another array needs its own bounds check.
        ''' </summary>
        Private temperaturaMediaFluidoField() As Decimal

        Private risultatiField As typeCircuitoIdraulicoRisultati

        Public Property descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property rendimento() As Decimal
            Get
                Return Me.rendimentoField
            End Get
            Set
                Me.rendimentoField = value
            End Set
        End Property

        Public Property fonteRendimento() As Byte
            Get
                Return Me.fonteRendimentoField
            End Get
            Set
                Me.fonteRendimentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("tubazione", IsNullable:=False)>
        Public Property listaTubazioni() As typeCircuitoIdraulicoTubazione()
            Get
                Return Me.listaTubazioniField
            End Get
            Set
                Me.listaTubazioniField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property temperaturaMediaFluido() As Decimal()
            Get
                Return Me.temperaturaMediaFluidoField
            End Get
            Set
                Me.temperaturaMediaFluidoField = value
            End Set
        End Property

        Public Property risultati() As typeCircuitoIdraulicoRisultati
            Get
                Return Me.risultatiField
            End Get
            Set
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AnonymousType again binds this class to an inline element definition. Its fields are
    ''' identical to typeCircuitoACSTubazione, but the two are distinct types, so a method typed for
    ''' one will not accept the other.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True)>
    Public Class typeCircuitoIdraulicoTubazione

        Private tipoField As Byte

        Private trasmittanzaField As Decimal

        Private presenzaIsolamentoField As Boolean

        Private lunghezzaField As Decimal

        ''' <summary>
        ''' Filled from valore children when temperatureUbicazione is present. Otherwise it stays
        ''' Nothing.
        ''' </summary>
        Private temperatureUbicazioneField() As Decimal

        Public Property tipo() As Byte
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property

        Public Property trasmittanza() As Decimal
            Get
                Return Me.trasmittanzaField
            End Get
            Set
                Me.trasmittanzaField = value
            End Set
        End Property

        Public Property presenzaIsolamento() As Boolean
            Get
                Return Me.presenzaIsolamentoField
            End Get
            Set
                Me.presenzaIsolamentoField = value
            End Set
        End Property

        Public Property lunghezza() As Decimal
            Get
                Return Me.lunghezzaField
            End Get
            Set
                Me.lunghezzaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property temperatureUbicazione() As Decimal()
            Get
                Return Me.temperatureUbicazioneField
            End Get
            Set
                Me.temperatureUbicazioneField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds only three inputs and has no risultati reference. fonteRendimento uses the same
    ''' element name and Byte type as the circuit classes.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeGeneratoreCombustione

        Private fonteRendimentoField As Byte

        ''' <summary>
        ''' This is an unconstrained Decimal, so a value of 0 or a negative value is stored as
        ''' given. Consumers that divide by it must guard against 0 themselves.
        ''' </summary>
        Private rendimentoTermicoNominaleField As Decimal

        Private potenzaAusiliariCaricoNominaleField As Decimal

        Public Property fonteRendimento() As Byte
            Get
                Return Me.fonteRendimentoField
            End Get
            Set
                Me.fonteRendimentoField = value
            End Set
        End Property

        Public Property rendimentoTermicoNominale() As Decimal
            Get
                Return Me.rendimentoTermicoNominaleField
            End Get
            Set
                Me.rendimentoTermicoNominaleField = value
            End Set
        End Property

        Public Property potenzaAusiliariCaricoNominale() As Decimal
            Get
                Return Me.potenzaAusiliariCaricoNominaleField
            End Get
            Set
                Me.potenzaAusiliariCaricoNominaleField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Mixes one optional Decimal (copNominale, governed by copNominaleSpecified) with
    ''' always-written scalars and two independent arrays of valore children.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typePompaDiCalore

        ''' <summary>
        ''' On write, copNominale is emitted only while copNominaleSpecified is True, and setting
        ''' copNominale does not set the flag. For example, copNominale = 3.2 with the flag left
        ''' False produces no copNominale element, and reading that XML back gives 0 and False.
        ''' </summary>
        Private copNominaleField As Decimal

        Private copNominaleFieldSpecified As Boolean

        Private fonteEnergeticaField As Byte

        Private tipologiaField As Byte

        ''' <summary>
        ''' This has no Specified partner, so it is always written and reads back as 0 when missing.
        ''' </summary>
        Private temperaturaCutOffField As Decimal

        ''' <summary>
        ''' temperaturePozzo and temperatureSorgente are separate valore lists. Nothing forces them
        ''' to the same length, and each is Nothing when its element is absent.
        ''' </summary>
        Private temperaturePozzoField() As Decimal

        Private temperatureSorgenteField() As Decimal

        Public Property copNominale() As Decimal
            Get
                Return Me.copNominaleField
            End Get
            Set
                Me.copNominaleField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. XmlSerializer sets it to True when the
        ''' copNominale element is present on read, and leaves it False when the element is absent.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()>
        Public Property copNominaleSpecified() As Boolean
            Get
                Return Me.copNominaleFieldSpecified
            End Get
            Set
                Me.copNominaleFieldSpecified = value
            End Set
        End Property

        Public Property fonteEnergetica() As Byte
            Get
                Return Me.fonteEnergeticaField
            End Get
            Set
                Me.fonteEnergeticaField = value
            End Set
        End Property

        Public Property tipologia() As Byte
            Get
                Return Me.tipologiaField
            End Get
            Set
                Me.tipologiaField = value
            End Set
        End Property

        Public Property temperaturaCutOff() As Decimal
            Get
                Return Me.temperaturaCutOffField
            End Get
            Set
                Me.temperaturaCutOffField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property temperaturePozzo() As Decimal()
            Get
                Return Me.temperaturePozzoField
            End Get
            Set
                Me.temperaturePozzoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItem("valore", IsNullable:=False)>
        Public Property temperatureSorgente() As Decimal()
            Get
                Return Me.temperatureSorgenteField
            End Get
            Set
                Me.temperatureSorgenteField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Pairs an optional SPF value with an array of mese entries and one annual entry. The class
    ''' only stores these and never derives the annual figures from the monthly ones.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code")>
    Public Class typeRisultatiGeneratore

        Private sPFField As Decimal

        ''' <summary>
        ''' SPF is written only when this flag is True. Assigning SPF without also setting
        ''' SPFSpecified to True drops the value on save.
        ''' </summary>
        Private sPFFieldSpecified As Boolean

        Private valoriMensiliField() As typeRisultatiSottosistema

        Private valoriAnnualiField As typeRisultatiSottosistema

        ''' <summary>
        ''' The property name fixes the element name as SPF in that exact case, and XML element
        ''' names are case-sensitive, so "spf" would not bind to it.
        ''' </summary>
        Public Property SPF() As Decimal
            Get
                Return Me.sPFField
            End Get
            Set
                Me.sPFField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property SPFSpecified() As Boolean
            Get
                Return Me.sPFFieldSpecified
            End Get
            Set
                Me.sPFFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Each array entry becomes a mese child of valoriMensili. No count is enforced, so a
        ''' document with 11 or 13 mese elements loads without error, and consumers must check
        ''' Length before indexing by month.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItem("mese", IsNullable:=False)>
        Public Property valoriMensili() As typeRisultatiSottosistema()
            Get
                Return Me.valoriMensiliField
            End Get
            Set
                Me.valoriMensiliField = value
            End Set
        End Property

        ''' <summary>
        ''' This is a separate object from the monthly entries. Its values are not computed from
        ''' valoriMensili, so the two can disagree if the XML says so.
        ''' </summary>
        Public Property valoriAnnuali() As typeRisultatiSottosistema
            Get
                Return Me.valoriAnnualiField
            End Get
            Set
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Every value here has a Specified partner, so each of the four Decimals can be absent
    ''' independently. A consumer must check the matching flag before trusting a 0.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True)>
    Public Class typeSolareTermicoRisultatiMese

        ''' <summary>
        ''' When reading, the flag below becomes True only if energiaProdotta was present. For
        ''' example, an entry with only energiaUtileH gives energiaUtileHSpecified True and the
        ''' other three flags False, each value being 0.
        ''' </summary>
        Private energiaProdottaField As Decimal

        Private energiaProdottaFieldSpecified As Boolean

        Private energiaUtileHField As Decimal

        Private energiaUtileHFieldSpecified As Boolean

        Private energiaUtileWField As Decimal

        Private energiaUtileWFieldSpecified As Boolean

        Private energiaExtraField As Decimal

        Private energiaExtraFieldSpecified As Boolean

        ''' <summary>
        ''' Setting this property alone does not make it serialize. energiaProdottaSpecified must
        ''' also be True, otherwise the value is silently omitted on write.
        ''' </summary>
        Public Property energiaProdotta() As Decimal
            Get
                Return Me.energiaProdottaField
            End Get
            Set
                Me.energiaProdottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaProdottaSpecified() As Boolean
            Get
                Return Me.energiaProdottaFieldSpecified
            End Get
            Set
                Me.energiaProdottaFieldSpecified = value
            End Set
        End Property

        Public Property energiaUtileH() As Decimal
            Get
                Return Me.energiaUtileHField
            End Get
            Set
                Me.energiaUtileHField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaUtileHSpecified() As Boolean
            Get
                Return Me.energiaUtileHFieldSpecified
            End Get
            Set
                Me.energiaUtileHFieldSpecified = value
            End Set
        End Property

        Public Property energiaUtileW() As Decimal
            Get
                Return Me.energiaUtileWField
            End Get
            Set
                Me.energiaUtileWField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaUtileWSpecified() As Boolean
            Get
                Return Me.energiaUtileWFieldSpecified
            End Get
            Set
                Me.energiaUtileWFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' energiaExtra follows the same Specified rule as the other three values: it is written
        ''' only when energiaExtraSpecified is True.
        ''' </summary>
        Public Property energiaExtra() As Decimal
            Get
                Return Me.energiaExtraField
            End Get
            Set
                Me.energiaExtraField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaExtraSpecified() As Boolean
            Get
                Return Me.energiaExtraFieldSpecified
            End Get
            Set
                Me.energiaExtraFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Same four optional Decimals and flags as typeSolareTermicoRisultatiMese, but a distinct
    ''' anonymous type. Nothing sums the monthly entries into these values, so any aggregation must
    ''' be done by the caller, and the two classes cannot be assigned to each other.
    ''' </summary>
    <System.Serializable(),
     System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0"),
     System.Diagnostics.DebuggerStepThrough(),
     System.ComponentModel.DesignerCategory("code"),
     System.Xml.Serialization.XmlType(AnonymousType:=True)>
    Public Class typeSolareTermicoRisultatiValoriAnnuali

        Private energiaProdottaField As Decimal

        ''' <summary>
        ''' As in the monthly class, this flag is set on read when energiaProdotta exists and must
        ''' be set by code before writing, or the value is left out.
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
                Return Me.energiaProdottaField
            End Get
            Set
                Me.energiaProdottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaProdottaSpecified() As Boolean
            Get
                Return Me.energiaProdottaFieldSpecified
            End Get
            Set
                Me.energiaProdottaFieldSpecified = value
            End Set
        End Property

        Public Property energiaUtileH() As Decimal
            Get
                Return Me.energiaUtileHField
            End Get
            Set
                Me.energiaUtileHField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaUtileHSpecified() As Boolean
            Get
                Return Me.energiaUtileHFieldSpecified
            End Get
            Set
                Me.energiaUtileHFieldSpecified = value
            End Set
        End Property

        Public Property energiaUtileW() As Decimal
            Get
                Return Me.energiaUtileWField
            End Get
            Set
                Me.energiaUtileWField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaUtileWSpecified() As Boolean
            Get
                Return Me.energiaUtileWFieldSpecified
            End Get
            Set
                Me.energiaUtileWFieldSpecified = value
            End Set
        End Property

        Public Property energiaExtra() As Decimal
            Get
                Return Me.energiaExtraField
            End Get
            Set
                Me.energiaExtraField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()>
        Public Property energiaExtraSpecified() As Boolean
            Get
                Return Me.energiaExtraFieldSpecified
            End Get
            Set
                Me.energiaExtraFieldSpecified = value
            End Set
        End Property
    End Class

End Namespace
