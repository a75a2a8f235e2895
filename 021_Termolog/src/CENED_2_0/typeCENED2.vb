' Maps one XML record of a calculation-data schema onto .NET objects so that XmlSerializer can
' read and write it. sistemiRafType carries a system's settings as XML attributes, plus child
' elements for pumps, primary pipes and fans, and PompaType holds one pump's attributes. Both
' types are plain property bags with no logic: the serializer fills them on read and emits them on
' write. Most optional value-type attributes are paired with an XmlIgnore Boolean ending in
' "Specified", which the serializer consults to decide whether the attribute appears, so code that
' sets such a value must also set its flag.
Imports System.Xml.Serialization

Namespace CENED_2_0

    ''' <summary>
    ''' Inherits the members of ausiliariElettriciType, so its serialized form includes whatever
    ''' that base type declares alongside the attributes and elements here, all in the XML namespace
    ''' given by XmlType.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThrough()>
    <System.ComponentModel.DesignerCategory("code")>
    <XmlType([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class sistemiRafType : Inherits ausiliariElettriciType

        ''' <summary>
        ''' XmlElement on an array writes each PompaType as its own repeated "pompa" element
        ''' directly inside this element, with no wrapping container; a Nothing array produces no
        ''' pompa elements.
        ''' </summary>
        <XmlElement("pompa")>
        Public Property pompa() As PompaType()

        ''' <summary>
        ''' Same unwrapped repetition as pompa: one "tuboPrimario" element is written per array
        ''' item, with no enclosing list element.
        ''' </summary>
        <XmlElement("tuboPrimario")>
        Public Property tuboPrimario() As tuboPrimarioType()

        ''' <summary>
        ''' With no XML attribute, the serializer maps this to a single child element named after
        ''' the property, "ventilatori"; a Nothing value is left out on write.
        ''' </summary>
        Public Property ventilatori() As ventilatoriType

        ''' <summary>
        ''' id, priorita, tipoSistemaRaf and prioritaTerminali have no Specified companion, so they
        ''' are written on every serialization, as 0 or False when never assigned, and a missing
        ''' attribute on read leaves that default in place.
        ''' </summary>
        <XmlAttribute(AttributeName:="id")>
        Public Property id() As Integer

        <XmlAttribute(AttributeName:="priorita")>
        Public Property priorita() As Integer

        <XmlAttribute(AttributeName:="tipoSistemaRaf")>
        Public Property tipoSistemaRaf() As Integer

        <XmlAttribute("prioritaTerminali")>
        Public Property prioritaTerminali() As Boolean

        <XmlAttribute("tabellare")>
        Public Property tabellare() As Boolean
        ''' <summary>
        ''' XmlSerializer writes tabellare only when this flag is True and sets it to True when the
        ''' attribute is present on read. The same contract holds for every following "Specified"
        ''' property, so a value assigned without its flag, for example potenzaScambiatore = 12.5
        ''' with potenzaScambiatoreSpecified left False, is dropped on output.
        ''' </summary>
        <XmlIgnore()>
        Public Property tabellareSpecified As Boolean


        <XmlAttribute(AttributeName:="tipologiaImpiantoDistribuzione")>
        Public Property tipologiaImpiantoDistribuzione() As Integer
        <XmlIgnore()>
        Public Property tipologiaImpiantoDistribuzioneSpecified As Boolean


        <XmlAttribute(AttributeName:="livelloIsolamentoTubazioni")>
        Public Property livelloIsolamentoTubazioni() As Integer
        <XmlIgnore()>
        Public Property livelloIsolamentoTubazioniSpecified As Boolean

        <XmlAttribute(AttributeName:="posizioneImmobiliareAutonoma")>
        Public Property posizioneImmobiliareAutonoma() As Integer
        <XmlIgnore()>
        Public Property posizioneImmobiliareAutonomaSpecified As Boolean



        <XmlAttribute(AttributeName:="posizionamentoTubazioni")>
        Public Property posizionamentoTubazioni() As Integer
        <XmlIgnore()>
        Public Property posizionamentoTubazioniSpecified As Boolean

        <XmlAttribute(AttributeName:="posizionamentoImpianto")>
        Public Property posizionamentoImpianto() As Integer
        <XmlIgnore()>
        Public Property posizionamentoImpiantoSpecified As Boolean

        <XmlAttribute(AttributeName:="posizionamentoMontanti")>
        Public Property posizionamentoMontanti() As Integer
        <XmlIgnore()>
        Public Property posizionamentoMontantiSpecified As Boolean


        ''' <summary>
        ''' Double attributes are formatted by XmlSerializer in XML's culture-independent number
        ''' form, so 45.5 is written as "45.5" whatever the machine's regional settings.
        ''' </summary>
        <XmlAttribute(AttributeName:="temperaturaMandataProgettoTabellare")>
        Public Property temperaturaMandataProgettoTabellare() As Double
        <XmlIgnore()>
        Public Property temperaturaMandataProgettoTabellareSpecified As Boolean

        <XmlAttribute(AttributeName:="temperaturaRitornoProgettoTabellare")>
        Public Property temperaturaRitornoProgettoTabellare() As Double
        <XmlIgnore()>
        Public Property temperaturaRitornoProgettoTabellareSpecified As Boolean


        <XmlAttribute(AttributeName:="modalitaFunzionamentoPompe")>
        Public Property modalitaFunzionamentoPompe() As Integer
        <XmlIgnore()>
        Public Property modalitaFunzionamentoPompeSpecified As Boolean

        <XmlAttribute(AttributeName:="potenzaNominaleTotale")>
        Public Property potenzaNominaleTotale() As Double
        <XmlIgnore()>
        Public Property potenzaNominaleTotaleSpecified As Boolean

        <XmlAttribute(AttributeName:="potenzaElettricaAssorbitaTabellare")>
        Public Property potenzaElettricaAssorbitaTabellare() As Double
        <XmlIgnore()>
        Public Property potenzaElettricaAssorbitaTabellareSpecified As Boolean

        <XmlAttribute(AttributeName:="potenzaScambiatore")>
        Public Property potenzaScambiatore() As Double
        <XmlIgnore()>
        Public Property potenzaScambiatoreSpecified As Boolean

        <XmlAttribute(AttributeName:="potenzaPompaP2")>
        Public Property potenzaPompaP2() As Double
        <XmlIgnore()>
        Public Property potenzaPompaP2Specified As Boolean

        <XmlAttribute(AttributeName:="potenzaIdraulicaP2")>
        Public Property potenzaIdraulicaP2() As Double
        <XmlIgnore()>
        Public Property potenzaIdraulicaP2Specified As Boolean

        <XmlAttribute(AttributeName:="rendimentoPompaP2")>
        Public Property rendimentoPompaP2() As Double
        <XmlIgnore()>
        Public Property rendimentoPompaP2Specified As Boolean

        <XmlAttribute(AttributeName:="prevalenzaPompaP2")>
        Public Property prevalenzaPompaP2() As Double
        <XmlIgnore()>
        Public Property prevalenzaPompaP2Specified As Boolean

        <XmlAttribute(AttributeName:="portataPompaP2")>
        Public Property portataPompaP2() As Double
        <XmlIgnore()>
        Public Property portataPompaP2Specified As Boolean

        ''' <summary>
        ''' Like the other optional doubles, on read this keeps 0 and its flag stays False when the
        ''' attribute is absent, so check w_stg_cf_puntoSpecified rather than testing the value for
        ''' zero.
        ''' </summary>
        <XmlAttribute(AttributeName:="w_stg_cf_punto")>
        Public Property w_stg_cf_punto() As Double
        <XmlIgnore()>
        Public Property w_stg_cf_puntoSpecified As Boolean

        <XmlAttribute(AttributeName:="rifCentraleFrigorifera")>
        Public Property rifCentraleFrigorifera() As Integer
        <XmlIgnore()>
        Public Property rifCentraleFrigoriferaSpecified As Boolean

        <XmlAttribute("modalitaVentilatore")>
        Public Property modalitaVentilatore() As Integer
        <XmlIgnore()>
        Public Property modalitaVentilatoreSpecified As Boolean


        <XmlAttribute("w_CA_da_punto")>
        Public Property w_CA_da_punto() As Double
        <XmlIgnore()>
        Public Property w_CA_da_puntoSpecified As Boolean

        <XmlAttribute("calcoloSemplificatoCondotte")>
        Public Property calcoloSemplificatoCondotte() As Boolean
        <XmlIgnore()>
        Public Property calcoloSemplificatoCondotteSpecified As Boolean


        <XmlAttribute("destinazioneVelocitaAria")>
        Public Property destinazioneVelocitaAria() As Integer
        <XmlIgnore()>
        Public Property destinazioneVelocitaAriaSpecified As Boolean


        <XmlAttribute("velocitaAriaCondotta")>
        Public Property velocitaAriaCondotta() As Double
        <XmlIgnore()>
        Public Property velocitaAriaCondottaSpecified As Boolean

        <XmlAttribute("conduttivitaCondotta")>
        Public Property conduttivitaCondotta() As Double
        <XmlIgnore()>
        Public Property conduttivitaCondottaSpecified As Boolean

        ''regolazione della mandata dell'impianto
        <XmlAttribute("regolazioneMandata")>
        Public Property regolazioneMandata() As Integer
        <XmlIgnore()>
        Public Property regolazioneMandataSpecified As Boolean

        ''Temperatura di Mandata del Circuito Primario
        <XmlAttribute("temperaturaMandataPrimaria")>
        Public Property temperaturaMandataPrimaria() As Double
        <XmlIgnore()>
        Public Property temperaturaMandataPrimariaSpecified As Boolean

        ''Numero di piani dell'impianto
        <XmlAttribute("pianiImpianto")>
        Public Property pianiImpianto() As Integer
        <XmlIgnore()>
        Public Property pianiImpiantoSpecified As Boolean



        <XmlAttribute("tipoImpianto")>
        Public Property tipoImpianto() As Integer
        <XmlIgnore()>
        Public Property tipoImpiantoSpecified As Boolean


        ''' <summary>
        ''' Being a reference type, nome needs no Specified flag: when it is Nothing, the attribute
        ''' is simply omitted.
        ''' </summary>
        <XmlAttribute("nome")>
        Public Property nome() As String

        <XmlAttribute("edificioPrevalenzaResidenziale")>
        Public Property edificioPrevalenzaResidenziale() As Boolean
        ''' <summary>
        ''' Declared with parentheses, unlike most flags above, which makes no difference to the
        ''' serializer; it still governs whether edificioPrevalenzaResidenziale is written.
        ''' </summary>
        <XmlIgnore()>
        Public Property edificioPrevalenzaResidenzialeSpecified() As Boolean


    End Class

    ''' <summary>
    ''' Describes one pump held in sistemiRafType.pompa. Because no AttributeName is given, each
    ''' member becomes an unqualified attribute named exactly after its property, including the
    ''' spelling prevalenzaRischiesta.
    ''' </summary>
    <Serializable()>
    <System.CodeDom.Compiler.GeneratedCode("xsd", "4.6.1055.0")>
    <System.Diagnostics.DebuggerStepThrough()>
    <System.ComponentModel.DesignerCategory("code")>
    <XmlType([Namespace]:="http://www.cened.it/cenedplus2/datiCalcolo")>
    Public Class PompaType

        ''' <summary>
        ''' id has no Specified flag, so every serialized pump carries an id attribute, 0 if never
        ''' set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property id() As Integer

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property potenzaidraulica() As Double

        ''' <summary>
        ''' Presence flag for potenzaidraulica, under the same contract as in sistemiRafType: the
        ''' value is written only when this is True, and reading a document sets it when the
        ''' attribute exists.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property potenzaidraulicaSpecified() As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property rendimento() As Double

        <System.Xml.Serialization.XmlIgnore()>
        Public Property rendimentoSpecified() As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property prevalenzaRischiesta() As Double

        <System.Xml.Serialization.XmlIgnore()>
        Public Property prevalenzaRischiestaSpecified() As Boolean

        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property portataAcqua() As Double

        <System.Xml.Serialization.XmlIgnore()>
        Public Property portataAcquaSpecified() As Boolean
        ''' <summary>
        ''' nome is written whenever it is not Nothing; like the other attributes here, it takes its
        ''' XML name from the property.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>
        Public Property nome() As String
    End Class

End Namespace
