' Defines the shapes that XmlSerializer reads and writes for a building energy calculation:
' general inputs (typologies, location, climate, monthly series and per-orientation irradiation)
' and a tree of results. The results nest downward. typeRisultatiCalcolo holds the periods, two
' typeRisultatiEdificioRiferimento instances and the real-building results, and each reference
' result holds a typeEPTotali with three typeEP breakdowns plus a typeRisultatiEmissioniCO2 that
' the real-building results reuse. Each class keeps private fields behind plain get/set properties
' with no checks or arithmetic, so any rule on values must be kept by the code that fills them.
' XML element names follow the property names, and optional value-type members pair with a
' Specified flag that decides whether they are written.
Namespace SACE2016
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeDatiGeneraliCalcolo

        ''' <summary>
        ''' Typology codes are Byte, so each is limited to 0–255; nothing here checks which codes
        ''' are meaningful, and a code never assigned is written as 0.
        ''' </summary>
        Private tipologiaEdiliziaField As Byte

        Private tipologiaCostruttivaField As Byte

        Private tipologiaInterventoField As Byte

        ''' <summary>
        ''' XmlSerializer builds objects through the parameterless constructor, which runs these
        ''' initializers, so proceduraCalcolo and metodoCalcolo stay 1 when their element is missing
        ''' from the input.
        ''' </summary>
        Private proceduraCalcoloField As Byte = 1

        Private metodoCalcoloField As Byte = 1

        ''' <summary>
        ''' An initializer of 0 equals the Byte default, so superficiCalcolo behaves the same with
        ''' or without it; with no default-value attribute it is written on every serialization.
        ''' </summary>
        Private superficiCalcoloField As Byte = 0

        ''' <summary>
        ''' Location strings are kept exactly as assigned; a Nothing string leaves its element out
        ''' of the XML, while any other string, however short, is written as an element.
        ''' </summary>
        Private codiceISTATField As String

        Private regioneField As String

        Private comuneField As String

        Private indirizzoField As String

        Private civicoField As String

        ''' <summary>
        ''' Both floor counts are Byte values capped at 255 and are independent: setting one never
        ''' adjusts the other.
        ''' </summary>
        Private nPianiComplessiviField As Byte

        Private nPianiFTRiscField As Byte

        ''' <summary>
        ''' UInteger cannot hold Nothing, so absence of the year is expressed by the paired
        ''' Specified flag rather than by the value itself.
        ''' </summary>
        Private annoUltimaRistrutturazioneField As UInteger

        Private annoUltimaRistrutturazioneFieldSpecified As Boolean

        Private dataTitoloAbilitativoField As Date

        Private dataTitoloAbilitativoFieldSpecified As Boolean

        ''' <summary>
        ''' Unsigned, so a negative value cannot be stored; unlike the year it has no Specified flag
        ''' and is always written, as 0 when never set.
        ''' </summary>
        Private gradiGiornoField As UInteger

        Private zonaClimaticaField As String

        ''' <summary>
        ''' Coordinates and altitude are Decimal, which the serializer writes and reads in invariant
        ''' form with a dot separator whatever the machine locale.
        ''' </summary>
        Private latitudineGISField As Decimal

        Private longitudineGISField As Decimal

        Private altitudineField As Decimal

        ''' <summary>
        ''' Monthly series are held as array references; no length is enforced, so an array of any
        ''' size, including an empty one, is accepted and round-trips with the same count.
        ''' </summary>
        Private temperatureMedieMensiliField() As Decimal

        Private umiditaRelativaMensileField() As Decimal

        Private irradiazioniField As typeDatiGeneraliCalcoloIrradiazioni

        ''' <summary>
        ''' Property names, not field names, become XML element names, so renaming any property here
        ''' changes the document format and breaks reading of files already written.
        ''' </summary>
        Public Property tipologiaEdilizia() As Byte
            Get
                Return Me.tipologiaEdiliziaField
            End Get
            Set(value As Byte)
                Me.tipologiaEdiliziaField = value
            End Set
        End Property

        Public Property tipologiaCostruttiva() As Byte
            Get
                Return Me.tipologiaCostruttivaField
            End Get
            Set(value As Byte)
                Me.tipologiaCostruttivaField = value
            End Set
        End Property

        Public Property tipologiaIntervento() As Byte
            Get
                Return Me.tipologiaInterventoField
            End Get
            Set(value As Byte)
                Me.tipologiaInterventoField = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the initial 1 until a caller or the deserializer assigns another
        ''' value.
        ''' </summary>
        Public Property proceduraCalcolo() As Byte
            Get
                Return Me.proceduraCalcoloField
            End Get
            Set(value As Byte)
                Me.proceduraCalcoloField = value
            End Set
        End Property

        Public Property metodoCalcolo() As Byte
            Get
                Return Me.metodoCalcoloField
            End Get
            Set(value As Byte)
                Me.metodoCalcoloField = value
            End Set
        End Property

        Public Property superficiCalcolo() As Byte
            Get
                Return Me.superficiCalcoloField
            End Get
            Set(value As Byte)
                Me.superficiCalcoloField = value
            End Set
        End Property

        Public Property codiceISTAT() As String
            Get
                Return Me.codiceISTATField
            End Get
            Set(value As String)
                Me.codiceISTATField = value
            End Set
        End Property

        Public Property regione() As String
            Get
                Return Me.regioneField
            End Get
            Set(value As String)
                Me.regioneField = value
            End Set
        End Property

        Public Property comune() As String
            Get
                Return Me.comuneField
            End Get
            Set(value As String)
                Me.comuneField = value
            End Set
        End Property

        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set(value As String)
                Me.indirizzoField = value
            End Set
        End Property

        Public Property civico() As String
            Get
                Return Me.civicoField
            End Get
            Set(value As String)
                Me.civicoField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting nPianiComplessivi above 255 from an Integer source fails in the caller's
        ''' conversion, before this setter is reached.
        ''' </summary>
        Public Property nPianiComplessivi() As Byte
            Get
                Return Me.nPianiComplessiviField
            End Get
            Set(value As Byte)
                Me.nPianiComplessiviField = value
            End Set
        End Property

        Public Property nPianiFTRisc() As Byte
            Get
                Return Me.nPianiFTRiscField
            End Get
            Set(value As Byte)
                Me.nPianiFTRiscField = value
            End Set
        End Property

        Public Property annoUltimaRistrutturazione() As UInteger
            Get
                Return Me.annoUltimaRistrutturazioneField
            End Get
            Set(value As UInteger)
                ' Assigning the year leaves annoUltimaRistrutturazioneSpecified untouched; unless
                ' the flag is also set to True the value is silently dropped when writing.
                Me.annoUltimaRistrutturazioneField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps the flag itself out of the XML; the serializer links it to
        ''' annoUltimaRistrutturazione by name (member name plus Specified), writes the year only
        ''' while it is True and sets it to True when the element is read, so renaming either member
        ''' breaks the pairing.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property annoUltimaRistrutturazioneSpecified() As Boolean
            Get
                Return Me.annoUltimaRistrutturazioneFieldSpecified
            End Get
            Set(value As Boolean)
                Me.annoUltimaRistrutturazioneFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' DataType date writes only the calendar date in xs:date form, so any time-of-day part of
        ''' the stored Date is lost on a round trip.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")> _
        Public Property dataTitoloAbilitativo() As Date
            Get
                Return Me.dataTitoloAbilitativoField
            End Get
            Set(value As Date)
                ' As with the year, assigning the date does not raise
                ' dataTitoloAbilitativoSpecified, so a date set without the flag never reaches the
                ' XML.
                Me.dataTitoloAbilitativoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property dataTitoloAbilitativoSpecified() As Boolean
            Get
                ' After deserialization this is True exactly when the input carried a
                ' dataTitoloAbilitativo element, which tells a loaded date apart from the Date
                ' default.
                Return Me.dataTitoloAbilitativoFieldSpecified
            End Get
            Set(value As Boolean)
                Me.dataTitoloAbilitativoFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Degree days are whole numbers here; fractional input cannot be stored in this UInteger.
        ''' </summary>
        Public Property gradiGiorno() As UInteger
            Get
                Return Me.gradiGiornoField
            End Get
            Set(value As UInteger)
                Me.gradiGiornoField = value
            End Set
        End Property

        ''' <summary>
        ''' zonaClimatica is a free string with no check against latitude, altitude or gradiGiorno;
        ''' the three are stored independently.
        ''' </summary>
        Public Property zonaClimatica() As String
            Get
                Return Me.zonaClimaticaField
            End Get
            Set(value As String)
                Me.zonaClimaticaField = value
            End Set
        End Property

        ''' <summary>
        ''' Decimal keeps the digits given, so coordinates are not rounded by this class; any
        ''' precision limit comes from the code that assigns them.
        ''' </summary>
        Public Property latitudineGIS() As Decimal
            Get
                Return Me.latitudineGISField
            End Get
            Set(value As Decimal)
                Me.latitudineGISField = value
            End Set
        End Property

        Public Property longitudineGIS() As Decimal
            Get
                Return Me.longitudineGISField
            End Get
            Set(value As Decimal)
                Me.longitudineGISField = value
            End Set
        End Property

        Public Property altitudine() As Decimal
            Get
                Return Me.altitudineField
            End Get
            Set(value As Decimal)
                Me.altitudineField = value
            End Set
        End Property

        ''' <summary>
        ''' Each array becomes a wrapper element named after the property holding one valore child
        ''' per value; IsNullable False means entries are never written as nil, and a Nothing array
        ''' writes no wrapper at all.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property temperatureMedieMensili() As Decimal()
            Get
                Return Me.temperatureMedieMensiliField
            End Get
            Set(value As Decimal())
                ' The setter keeps the reference it is given rather than a copy, so later edits to
                ' the caller's array show up here and in any later serialization.
                Me.temperatureMedieMensiliField = value
            End Set
        End Property

        ''' <summary>
        ''' The property is capitalised unlike its field, and since the element name comes from the
        ''' property the XML element is UmiditaRelativaMensile, distinct from the lower-case
        ''' temperatureMedieMensili.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property UmiditaRelativaMensile() As Decimal()
            Get
                Return Me.umiditaRelativaMensileField
            End Get
            Set(value As Decimal())
                Me.umiditaRelativaMensileField = value
            End Set
        End Property

        ''' <summary>
        ''' Nested irradiation block; while Nothing no Irradiazioni element is written, and reading
        ''' a document without it leaves this Nothing, so callers must check before indexing its
        ''' arrays.
        ''' </summary>
        Public Property Irradiazioni() As typeDatiGeneraliCalcoloIrradiazioni
            Get
                Return Me.irradiazioniField
            End Get
            Set(value As typeDatiGeneraliCalcoloIrradiazioni)
                Me.irradiazioniField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Partial Public Class typeDatiGeneraliCalcoloIrradiazioni

        ''' <summary>
        ''' Nine independent orientation arrays with no shared length; code that walks them in
        ''' parallel must make sure the counts match, because nothing here does.
        ''' </summary>
        Private nordField() As Decimal

        Private nordEstField() As Decimal

        Private estField() As Decimal

        Private sudEstField() As Decimal

        Private sudOvestField() As Decimal

        Private ovestField() As Decimal

        Private nordOvestField() As Decimal

        Private orizzontaleField() As Decimal

        ''' <summary>
        ''' Several properties (Est, SudEst, SudOvest, Ovest, NordOvest, Sud) start with a capital
        ''' while nord, nordEst and orizzontale do not; the element names follow the properties, so
        ''' this mixed casing is part of the format and must be kept.
        ''' </summary>
        Private sudField() As Decimal

        ''' <summary>
        ''' Same valore layout as the monthly series, and the setter likewise stores the caller's
        ''' array reference unchanged.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property nord() As Decimal()
            Get
                Return Me.nordField
            End Get
            Set(value As Decimal())
                Me.nordField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property nordEst() As Decimal()
            Get
                Return Me.nordEstField
            End Get
            Set(value As Decimal())
                Me.nordEstField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property Est() As Decimal()
            Get
                Return Me.estField
            End Get
            Set(value As Decimal())
                Me.estField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property SudEst() As Decimal()
            Get
                Return Me.sudEstField
            End Get
            Set(value As Decimal())
                Me.sudEstField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property SudOvest() As Decimal()
            Get
                Return Me.sudOvestField
            End Get
            Set(value As Decimal())
                Me.sudOvestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property Ovest() As Decimal()
            Get
                Return Me.ovestField
            End Get
            Set(value As Decimal())
                Me.ovestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property NordOvest() As Decimal()
            Get
                Return Me.nordOvestField
            End Get
            Set(value As Decimal())
                Me.nordOvestField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property orizzontale() As Decimal()
            Get
                Return Me.orizzontaleField
            End Get
            Set(value As Decimal())
                Me.orizzontaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
        Public Property Sud() As Decimal()
            Get
                Return Me.sudField
            End Get
            Set(value As Decimal())
                Me.sudField = value
            End Set
        End Property
    End Class


    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeRisultatiCalcolo

        ''' <summary>
        ''' Each of the four result parts is an object reference that starts as Nothing and is
        ''' omitted from the XML until assigned, so a partially filled result still serializes.
        ''' </summary>
        Private periodoField As typeRisultatiCalcoloPeriodo

        ''' <summary>
        ''' Both reference-building results share typeRisultatiEdificioRiferimento and differ only
        ''' in element name; assigning one instance to both writes identical content twice.
        ''' </summary>
        Private edificioRiferimentoCLField As typeRisultatiEdificioRiferimento


        Private edificioRiferimentoRMField As typeRisultatiEdificioRiferimento

        Private edificioRealeField As typeRisultatiCalcoloEdificioReale


        Public Property periodo() As typeRisultatiCalcoloPeriodo
            Get
                Return Me.periodoField
            End Get
            Set(value As typeRisultatiCalcoloPeriodo)
                Me.periodoField = value
            End Set
        End Property


        ''' <summary>
        ''' Getter returns the stored reference itself, so edits through it change this result
        ''' object directly.
        ''' </summary>
        Public Property edificioRiferimentoCL() As typeRisultatiEdificioRiferimento
            Get
                Return Me.edificioRiferimentoCLField
            End Get
            Set(value As typeRisultatiEdificioRiferimento)
                Me.edificioRiferimentoCLField = value
            End Set
        End Property


        Public Property edificioRiferimentoRM() As typeRisultatiEdificioRiferimento
            Get
                Return Me.edificioRiferimentoRMField
            End Get
            Set(value As typeRisultatiEdificioRiferimento)
                Me.edificioRiferimentoRMField = value
            End Set
        End Property


        ''' <summary>
        ''' The real-building block uses a different type from the two reference results, so code
        ''' that handles both cannot treat them interchangeably.
        ''' </summary>
        Public Property edificioReale() As typeRisultatiCalcoloEdificioReale
            Get
                Return Me.edificioRealeField
            End Get
            Set(value As typeRisultatiCalcoloEdificioReale)
                Me.edificioRealeField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Partial Public Class typeRisultatiCalcoloPeriodo
        ''' <summary>
        ''' Heating and cooling periods reuse typeRisultatiPeriodo, whose XmlRoot also lets a single
        ''' period be serialized on its own.
        ''' </summary>
        Private periodoRiscaldamentoField As typeRisultatiPeriodo

        Private periodoRaffrescamentoField As typeRisultatiPeriodo

        ''' <summary>
        ''' Nothing until assigned; readers must check before reading inizio or fine.
        ''' </summary>
        Public Property periodoRiscaldamento() As typeRisultatiPeriodo
            Get
                Return Me.periodoRiscaldamentoField
            End Get
            Set(value As typeRisultatiPeriodo)
                Me.periodoRiscaldamentoField = value
            End Set
        End Property

        Public Property periodoRaffrescamento() As typeRisultatiPeriodo
            Get
                Return Me.periodoRaffrescamentoField
            End Get
            Set(value As typeRisultatiPeriodo)
                Me.periodoRaffrescamentoField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeRisultatiPeriodo
        ''' <summary>
        ''' Start and end are free strings: no date parsing or ordering check happens here, so any
        ''' text round-trips unchanged and fine may even precede inizio.
        ''' </summary>
        Private inizioField As String

        Private fineField As String

        Public Property inizio() As String
            Get
                Return Me.inizioField
            End Get
            Set(value As String)
                Me.inizioField = value
            End Set
        End Property

        Public Property fine() As String
            Get
                Return Me.fineField
            End Get
            Set(value As String)
                Me.fineField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeRisultatiEdificioRiferimento
        ''' <summary>
        ''' Decimal results default to 0 and carry no Specified flag, so a value never computed is
        ''' written as 0 and cannot be told apart from a computed zero.
        ''' </summary>
        Private qhField As Decimal

        Private qcField As Decimal

        Private ePhndField As Decimal

        Private ePcndField As Decimal

        ''' <summary>
        ''' EP nests a typeEPTotali, which holds three typeEP breakdowns, so reading one component
        ''' means walking EP.EP, EP.EPr or EP.EPnr and checking each level for Nothing.
        ''' </summary>
        Private epField As typeEPTotali

        Private eTAhField As Decimal

        Private eTAcField As Decimal

        Private eTAwField As Decimal

        ''' <summary>
        ''' Same CO2 type as the real-building results, so both write the same six child elements.
        ''' </summary>
        Private emissioniCO2Field As typeRisultatiEmissioniCO2

        ''' <summary>
        ''' Qh and Qc are stored as given; nothing here derives them from or checks them against
        ''' EPhnd and EPcnd.
        ''' </summary>
        Public Property Qh() As Decimal
            Get
                Return Me.qhField
            End Get
            Set(value As Decimal)
                Me.qhField = value
            End Set
        End Property

        Public Property Qc() As Decimal
            Get
                Return Me.qcField
            End Get
            Set(value As Decimal)
                Me.qcField = value
            End Set
        End Property

        Public Property EPhnd() As Decimal
            Get
                Return Me.ePhndField
            End Get
            Set(value As Decimal)
                Me.ePhndField = value
            End Set
        End Property

        Public Property EPcnd() As Decimal
            Get
                Return Me.ePcndField
            End Get
            Set(value As Decimal)
                Me.ePcndField = value
            End Set
        End Property

        ''' <summary>
        ''' The property EP here returns the whole typeEPTotali, not a typeEP; the inner
        ''' typeEPTotali also has a member called EP, which is why paths read EP.EP.
        ''' </summary>
        Public Property EP() As typeEPTotali
            Get
                Return Me.epField
            End Get
            Set(value As typeEPTotali)
                Me.epField = value
            End Set
        End Property

        ''' <summary>
        ''' ETAh, ETAc and ETAw are plain stored Decimals with no range check, so values outside any
        ''' expected bounds pass through unchanged.
        ''' </summary>
        Public Property ETAh() As Decimal
            Get
                Return Me.eTAhField
            End Get
            Set(value As Decimal)
                Me.eTAhField = value
            End Set
        End Property

        Public Property ETAc() As Decimal
            Get
                Return Me.eTAcField
            End Get
            Set(value As Decimal)
                Me.eTAcField = value
            End Set
        End Property

        Public Property ETAw() As Decimal
            Get
                Return Me.eTAwField
            End Get
            Set(value As Decimal)
                Me.eTAwField = value
            End Set
        End Property

        Public Property emissioniCO2() As typeRisultatiEmissioniCO2
            Get
                Return Me.emissioniCO2Field
            End Get
            Set(value As typeRisultatiEmissioniCO2)
                Me.emissioniCO2Field = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeEPTotali
        ''' <summary>
        ''' Three typeEP references, each Nothing until assigned; an unset one is omitted from the
        ''' XML rather than written as zeros.
        ''' </summary>
        Private epField As typeEP
        Private ePrField As typeEP

        Private ePnrField As typeEP

        ''' <summary>
        ''' Returns the stored typeEP instance, so assigning one object to EP, EPr and EPnr would
        ''' make all three share the same values.
        ''' </summary>
        Public Property EP() As typeEP
            Get
                Return Me.epField
            End Get
            Set(value As typeEP)
                Me.epField = value
            End Set
        End Property

        Public Property EPr() As typeEP
            Get
                Return Me.ePrField
            End Get
            Set(value As typeEP)
                Me.ePrField = value
            End Set
        End Property

        Public Property EPnr() As typeEP
            Get
                Return Me.ePnrField
            End Get
            Set(value As typeEP)
                Me.ePnrField = value
            End Set
        End Property


    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeEP
        ''' <summary>
        ''' Seven Decimal components with no stored relation between them: EPgl is a field like the
        ''' rest, so changing another component never updates it.
        ''' </summary>
        Private ePhField As Decimal

        Private ePcField As Decimal

        Private ePwField As Decimal

        Private ePvField As Decimal

        Private ePlField As Decimal

        Private ePtField As Decimal

        Private ePglField As Decimal

        ''' <summary>
        ''' Each setter only stores its value; totals across components must be computed and
        ''' assigned by the caller.
        ''' </summary>
        Public Property EPh() As Decimal
            Get
                Return Me.ePhField
            End Get
            Set(value As Decimal)
                Me.ePhField = value
            End Set
        End Property

        Public Property EPc() As Decimal
            Get
                Return Me.ePcField
            End Get
            Set(value As Decimal)
                Me.ePcField = value
            End Set
        End Property

        Public Property EPw() As Decimal
            Get
                Return Me.ePwField
            End Get
            Set(value As Decimal)
                Me.ePwField = value
            End Set
        End Property

        Public Property EPv() As Decimal
            Get
                Return Me.ePvField
            End Get
            Set(value As Decimal)
                Me.ePvField = value
            End Set
        End Property

        Public Property EPl() As Decimal
            Get
                Return Me.ePlField
            End Get
            Set(value As Decimal)
                Me.ePlField = value
            End Set
        End Property

        Public Property EPt() As Decimal
            Get
                Return Me.ePtField
            End Get
            Set(value As Decimal)
                Me.ePtField = value
            End Set
        End Property

        Public Property EPgl() As Decimal
            Get
                Return Me.ePglField
            End Get
            Set(value As Decimal)
                Me.ePglField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeRisultatiEmissioniCO2
        ''' <summary>
        ''' Six independently stored values; CO2t is not summed from the other five by this class.
        ''' </summary>
        Private cO2hField As Decimal

        Private cO2cField As Decimal

        Private cO2wField As Decimal

        Private cO2vField As Decimal

        Private cO2lField As Decimal

        Private cO2tField As Decimal

        ''' <summary>
        ''' Defaults to 0 and is always written, like the other CO2 members.
        ''' </summary>
        Public Property CO2h() As Decimal
            Get
                Return Me.cO2hField
            End Get
            Set(value As Decimal)
                Me.cO2hField = value
            End Set
        End Property

        Public Property CO2c() As Decimal
            Get
                Return Me.cO2cField
            End Get
            Set(value As Decimal)
                Me.cO2cField = value
            End Set
        End Property

        Public Property CO2w() As Decimal
            Get
                Return Me.cO2wField
            End Get
            Set(value As Decimal)
                Me.cO2wField = value
            End Set
        End Property

        Public Property CO2v() As Decimal
            Get
                Return Me.cO2vField
            End Get
            Set(value As Decimal)
                Me.cO2vField = value
            End Set
        End Property

        Public Property CO2l() As Decimal
            Get
                Return Me.cO2lField
            End Get
            Set(value As Decimal)
                Me.cO2lField = value
            End Set
        End Property

        Public Property CO2t() As Decimal
            Get
                Return Me.cO2tField
            End Get
            Set(value As Decimal)
                Me.cO2tField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Partial Public Class typeRisultatiCalcoloEdificioReale
        ''' <summary>
        ''' Groups the real-building results into six nested objects, each Nothing until set and
        ''' then written as its own child element.
        ''' </summary>
        Private risultatiGeneraliField As typeRisultatiGenerali

        Private indiciPrestazioneField As typeRisultatiIndiciPrestazione

        ''' <summary>
        ''' Shares typeRisultatiEmissioniCO2 with the reference results, so any change to that class
        ''' changes both outputs.
        ''' </summary>
        Private emissioniCO2Field As typeRisultatiEmissioniCO2

        Private percentualiFontiRinnovabiliField As typeRisultatiFontiRinnovabili

        Private energiaElettricaField As typeRisultatiEnergiaElettrica

        Private fabbisogniField As typeRisultatiCalcoloEdificioRealeFabbisogni

        ''' <summary>
        ''' Getter returns the stored object, so callers fill its values in place after assigning it
        ''' once.
        ''' </summary>
        Public Property risultatiGenerali() As typeRisultatiGenerali
            Get
                Return Me.risultatiGeneraliField
            End Get
            Set(value As typeRisultatiGenerali)
                Me.risultatiGeneraliField = value
            End Set
        End Property

        Public Property indiciPrestazione() As typeRisultatiIndiciPrestazione
            Get
                Return Me.indiciPrestazioneField
            End Get
            Set(value As typeRisultatiIndiciPrestazione)
                Me.indiciPrestazioneField = value
            End Set
        End Property

        Public Property emissioniCO2() As typeRisultatiEmissioniCO2
            Get
                Return Me.emissioniCO2Field
            End Get
            Set(value As typeRisultatiEmissioniCO2)
                Me.emissioniCO2Field = value
            End Set
        End Property

        Public Property percentualiFontiRinnovabili() As typeRisultatiFontiRinnovabili
            Get
                Return Me.percentualiFontiRinnovabiliField
            End Get
            Set(value As typeRisultatiFontiRinnovabili)
                Me.percentualiFontiRinnovabiliField = value
            End Set
        End Property

        Public Property energiaElettrica() As typeRisultatiEnergiaElettrica
            Get
                Return Me.energiaElettricaField
            End Get
            Set(value As typeRisultatiEnergiaElettrica)
                Me.energiaElettricaField = value
            End Set
        End Property

        Public Property fabbisogni() As typeRisultatiCalcoloEdificioRealeFabbisogni
            Get
                Return Me.fabbisogniField
            End Get
            Set(value As typeRisultatiCalcoloEdificioRealeFabbisogni)
                Me.fabbisogniField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
     System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=True)> _
    Partial Public Class typeRisultatiGenerali
        ''' <summary>
        ''' Only SPF is optional through sPFFieldSpecified; Cm, ricambiAria and rapportoSV have no
        ''' flag and are written on every serialization, as 0 when unset.
        ''' </summary>
        Private sPFField As Decimal

        Private sPFFieldSpecified As Boolean

        Private cmField As Decimal

        Private ricambiAriaField As Decimal

        Private rapportoSVField As Decimal

        Public Property SPF() As Decimal
            Get
                Return Me.sPFField
            End Get
            Set(value As Decimal)
                ' Setting SPF alone does not raise SPFSpecified, so the value is not written
                ' unless the flag is set as well.
                Me.sPFField = value
            End Set
        End Property

        ''' <summary>
        ''' Kept out of the XML by XmlIgnore; on read the serializer sets it True when an SPF
        ''' element is present, so after loading it shows whether SPF came from the file or is the
        ''' default 0.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnoreAttribute()> _
        Public Property SPFSpecified() As Boolean
            Get
                Return Me.sPFFieldSpecified
            End Get
            Set(value As Boolean)
                Me.sPFFieldSpecified = value
            End Set
        End Property

        Public Property Cm() As Decimal
            Get
                Return Me.cmField
            End Get
            Set(value As Decimal)
                Me.cmField = value
            End Set
        End Property

        Public Property ricambiAria() As Decimal
            Get
                Return Me.ricambiAriaField
            End Get
            Set(value As Decimal)
                Me.ricambiAriaField = value
            End Set
        End Property

        Public Property rapportoSV() As Decimal
            Get
                Return Me.rapportoSVField
            End Get
            Set(value As Decimal)
                Me.rapportoSVField = value
            End Set
        End Property
    End Class


End Namespace
