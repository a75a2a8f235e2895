' Serializable data classes for typeZonaHeating, a root record with identification, geometry,
' nested emissione and regolazione settings, and a typeZonaHeatingRisultati block that points to
' involucro, emissione and regolazione result objects. The first group of members behaves like the
' other classes: each property returns or stores its field, and the value-type ones are always
' written. The later members come in pairs: a value and a Boolean named after it with the suffix
' Specified. XmlSerializer writes the value only when the flag is True and sets the flag to True
' when the element is read, while XmlIgnore keeps the flag itself out of the XML. Setting a value
' never touches its flag, so a caller that fills one of these members must also set the matching
' Specified property, or the value is silently dropped on output.
Imports System.Xml.Serialization
Imports Termolog.SACE2016

Namespace SACE2016
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://simatica.it/SaCe"), _
 System.Xml.Serialization.XmlRootAttribute([Namespace]:="http://simatica.it/SaCe", IsNullable:=true)> _
Partial Public Class typeZonaHeating

    ''' <summary>
    ''' typeIdentificativo's content is serialized by that type. Only the reference is kept here,
    ''' and Nothing omits the identificativo element.
    ''' </summary>
    Private identificativoField As typeIdentificativo

    ''' <summary>
    ''' superficieNetta, volumeNetto and altezzaNettaMedia are stored separately, and nothing checks
    ''' that they agree: values of 100, 270 and 3 are kept as given even though 100 times 3 is 300.
    ''' </summary>
    Private superficieNettaField As Decimal

    Private volumeNettoField As Decimal

    Private altezzaNettaMediaField As Decimal

    ''' <summary>
    ''' These emissione and regolazione members are input settings, distinct from the result objects
    ''' of the same names inside risultati.
    ''' </summary>
    Private emissioneField As typeZonaHeatingEmissione

    Private regolazioneField As typeZonaHeatingRegolazione

    Private risultatiField As typeZonaHeatingRisultati

    ''' <summary>
    ''' Each value field from here on pairs with the Boolean field after it. The two are stored
    ''' apart, so either can change without the other.
    ''' </summary>
    Private temperaturaInternaRegolazioneRiscaldamentoField As Decimal
    Private temperaturaInternaRegolazioneRiscaldamentoFieldSpecified As Boolean
    Private temperaturaInternaRegolazioneRaffrescamentoField As Decimal
    Private temperaturaInternaRegolazioneRaffrescamentoFieldSpecified As Boolean
    Private tipologiaVentilazioneField As Byte
    Private tipologiaVentilazioneFieldSpecified As Boolean
    Private portataVentilazioneEffettivaField As Decimal
    Private portataVentilazioneEffettivaFieldSpecified As Boolean
    Private fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleField As Decimal
    Private fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleFieldSpecified As Boolean
    Private fabbisognoEnergiaTermicaUtileProduzioneACSField As Decimal
    Private fabbisognoEnergiaTermicaUtileProduzioneACSFieldSpecified As Boolean
    ''' <summary>
    ''' Integer maps to xs:int, unlike the Byte codes elsewhere, so values beyond 255 are accepted.
    ''' </summary>
    Private iDTipoSistemaDistribuzioneField As Integer
    Private iDTipoSistemaDistribuzioneFieldSpecified As Boolean
    Private eTAeField As Decimal
    Private eTAeFieldSpecified As Boolean
    Private eTArField As Decimal
    Private eTArFieldSpecified As Boolean
    Private eTAdField As Decimal
    Private eTAdFieldSpecified As Boolean
    ''' <summary>
    ''' The only array in the optional group and the only member there without a Specified flag.
    ''' Nothing omits it, and it is not tied to eTArField, so the single value and the series can
    ''' differ.
    ''' </summary>
    Private eTArValoriMensiliField As Decimal()
    Private tassoRicambioOrarioAriaField As Decimal
    Private tassoRicambioOrarioAriaFieldSpecified As Boolean

    ''' <remarks/>
    Public Property identificativo() As typeIdentificativo
        Get
            Return Me.identificativoField
        End Get
        Set(value As typeIdentificativo)
            Me.identificativoField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property superficieNetta() As Decimal
        Get
            Return Me.superficieNettaField
        End Get
        Set(value As Decimal)
            Me.superficieNettaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property volumeNetto() As Decimal
        Get
            Return Me.volumeNettoField
        End Get
        Set(value As Decimal)
            Me.volumeNettoField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property altezzaNettaMedia() As Decimal
        Get
            Return Me.altezzaNettaMediaField
        End Get
        Set(value As Decimal)
            Me.altezzaNettaMediaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property emissione() As typeZonaHeatingEmissione
        Get
            Return Me.emissioneField
        End Get
        Set(value As typeZonaHeatingEmissione)
            Me.emissioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property regolazione() As typeZonaHeatingRegolazione
        Get
            Return Me.regolazioneField
        End Get
        Set(value As typeZonaHeatingRegolazione)
            Me.regolazioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property risultati() As typeZonaHeatingRisultati
        Get
            Return Me.risultatiField
        End Get
        Set(value As typeZonaHeatingRisultati)
            Me.risultatiField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property TemperaturaInternaRegolazioneRiscaldamento() As Decimal
        Get
            Return Me.temperaturaInternaRegolazioneRiscaldamentoField
        End Get
        Set(value As Decimal)
            ' Stores the value only: with TemperaturaInternaRegolazioneRiscaldamentoSpecified
            ' still False, setting 20 here produces no element on output.
            Me.temperaturaInternaRegolazioneRiscaldamentoField = value
        End Set
    End Property

    ''' <summary>
    ''' XmlSerializer finds this flag by the name of the value property plus Specified, and
    ''' XmlIgnore keeps the flag from being written as its own element.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TemperaturaInternaRegolazioneRiscaldamentoSpecified() As Boolean
        Get
            Return Me.temperaturaInternaRegolazioneRiscaldamentoFieldSpecified
        End Get
        Set(value As Boolean)
            ' XmlSerializer sets this to True while reading when the element is present; otherwise
            ' it stays False and the value stays 0.
            Me.temperaturaInternaRegolazioneRiscaldamentoFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property TemperaturaInternaRegolazioneRaffrescamento() As Decimal
        Get
            Return Me.temperaturaInternaRegolazioneRaffrescamentoField
        End Get
        Set(value As Decimal)
            Me.temperaturaInternaRegolazioneRaffrescamentoField = value
        End Set
    End Property

    ''' <summary>
    ''' The pairing depends on exact names, so renaming either property without the other makes the
    ''' value always written and the flag ignored.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TemperaturaInternaRegolazioneRaffrescamentoSpecified() As Boolean
        Get
            Return Me.temperaturaInternaRegolazioneRaffrescamentoFieldSpecified
        End Get
        Set(value As Boolean)
            temperaturaInternaRegolazioneRaffrescamentoFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property tipologiaVentilazione() As Byte
        Get
            Return Me.tipologiaVentilazioneField
        End Get
        Set(value As Byte)
            Me.tipologiaVentilazioneField = value
        End Set
    End Property

    ''' <summary>
    ''' Starts with a lowercase letter while its neighbours are capitalized. Because element names
    ''' follow property names, the XML element is tipologiaVentilazione, and changing the case
    ''' changes the element.
    ''' </summary>
    <XmlIgnore()> _
    Public Property tipologiaVentilazioneSpecified() As Boolean
        Get
            Return Me.tipologiaVentilazioneFieldSpecified
        End Get
        Set(value As Boolean)
            Me.tipologiaVentilazioneFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property PortataVentilazioneEffettiva() As Decimal
        Get
            Return Me.portataVentilazioneEffettivaField
        End Get
        Set(value As Decimal)
            Me.portataVentilazioneEffettivaField = value
        End Set
    End Property

    ''' <summary>
    ''' A PortataVentilazioneEffettiva of 0 with this flag True is written as 0, while the same
    ''' value with the flag False writes nothing; this is how absent and zero stay distinct.
    ''' </summary>
    <XmlIgnore()> _
    Public Property PortataVentilazioneEffettivaSpecified() As Boolean
        Get
            Return Me.portataVentilazioneEffettivaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.portataVentilazioneEffettivaFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property FabbisognoEnergiaTermicaUtileClimatizzazioneInvernale() As Decimal
        Get
            Return Me.fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleField
        End Get
        Set(value As Decimal)
            Me.fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleField = value
        End Set
    End Property

    ''' <summary>
    ''' The two fabbisogno values carry independent flags, so either can be present without the
    ''' other.
    ''' </summary>
    <XmlIgnore()> _
    Public Property FabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fabbisognoEnergiaTermicaUtileClimatizzazioneInvernaleFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property FabbisognoEnergiaTermicaUtileProduzioneACS() As Decimal
        Get
            Return Me.fabbisognoEnergiaTermicaUtileProduzioneACSField
        End Get
        Set(value As Decimal)
            Me.fabbisognoEnergiaTermicaUtileProduzioneACSField = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property FabbisognoEnergiaTermicaUtileProduzioneACSSpecified() As Boolean
        Get
            Return Me.fabbisognoEnergiaTermicaUtileProduzioneACSFieldSpecified
        End Get
        Set(value As Boolean)
            Me.fabbisognoEnergiaTermicaUtileProduzioneACSFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property IDTipoSistemaDistribuzione() As Integer
        Get
            Return Me.iDTipoSistemaDistribuzioneField
        End Get
        Set(value As Integer)
            Me.iDTipoSistemaDistribuzioneField = value
        End Set
    End Property

    ''' <summary>
    ''' An Integer of 0 read from the document still sets this flag True, so test the flag, not the
    ''' value, to learn whether the element was there.
    ''' </summary>
    <XmlIgnore()> _
    Public Property IDTipoSistemaDistribuzioneSpecified() As Boolean
        Get
            Return Me.iDTipoSistemaDistribuzioneFieldSpecified
        End Get
        Set(value As Boolean)
            Me.iDTipoSistemaDistribuzioneFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ETAe() As Decimal
        Get
            Return Me.eTAeField
        End Get
        Set(value As Decimal)
            Me.eTAeField = value
        End Set
    End Property

    ''' <summary>
    ''' ETAe, ETAr and ETAd each have their own flag, and nothing here combines them, so one set
    ''' without the others is written alone.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ETAeSpecified() As Boolean
        Get
            Return Me.eTAeFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eTAeFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ETAr() As Decimal
        Get
            Return Me.eTArField
        End Get
        Set(value As Decimal)
            Me.eTArField = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ETArSpecified() As Boolean
        Get
            Return Me.eTArFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eTArFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    Public Property ETAd() As Decimal
        Get
            Return Me.eTAdField
        End Get
        Set(value As Decimal)
            Me.eTAdField = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ETAdSpecified() As Boolean
        Get
            Return Me.eTAdFieldSpecified
        End Get
        Set(value As Boolean)
            Me.eTAdFieldSpecified = value
        End Set
    End Property

    ''' <remarks/>
    <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)> _
    Public Property ETArValoriMensili() As Decimal()
        Get
            ' Returned by reference. Nothing omits the ETArValoriMensili wrapper, and the array
            ' length is not checked.
            Return Me.eTArValoriMensiliField
        End Get
        Set(value As Decimal())
            Me.eTArValoriMensiliField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property TassoRicambioOrarioAria() As Decimal
        Get
            Return Me.tassoRicambioOrarioAriaField
        End Get
        Set(value As Decimal)
            Me.tassoRicambioOrarioAriaField = value
        End Set
    End Property

    ''' <summary>
    ''' The last optional pair: like the others, both the value and this flag must be set for
    ''' TassoRicambioOrarioAria to reach the XML.
    ''' </summary>
    <XmlIgnore()> _
    Public Property TassoRicambioOrarioAriaSpecified() As Boolean
        Get
            Return Me.tassoRicambioOrarioAriaFieldSpecified
        End Get
        Set(value As Boolean)
            Me.tassoRicambioOrarioAriaFieldSpecified = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Partial Public Class typeZonaHeatingEmissione

    ''' <summary>
    ''' tipoEmettitore is a Byte code; the two power values beside it are plain Decimals and are
    ''' always written.
    ''' </summary>
    Private tipoEmettitoreField As Byte

    Private potenzaTermicaField As Decimal

    Private potenzaElettricaField As Decimal

    ''' <remarks/>
    Public Property tipoEmettitore() As Byte
        Get
            Return Me.tipoEmettitoreField
        End Get
        Set(value As Byte)
            Me.tipoEmettitoreField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property potenzaTermica() As Decimal
        Get
            Return Me.potenzaTermicaField
        End Get
        Set(value As Decimal)
            Me.potenzaTermicaField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property potenzaElettrica() As Decimal
        Get
            Return Me.potenzaElettricaField
        End Get
        Set(value As Decimal)
            Me.potenzaElettricaField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Partial Public Class typeZonaHeatingRegolazione

    ''' <summary>
    ''' Both settings are Byte codes, so XML values outside 0 to 255 make Deserialize throw
    ''' InvalidOperationException.
    ''' </summary>
    Private tipoRegolazioneField As Byte

    Private caratteristicheField As Byte

    ''' <remarks/>
    Public Property tipoRegolazione() As Byte
        Get
            Return Me.tipoRegolazioneField
        End Get
        Set(value As Byte)
            Me.tipoRegolazioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property caratteristiche() As Byte
        Get
            Return Me.caratteristicheField
        End Get
        Set(value As Byte)
            Me.caratteristicheField = value
        End Set
    End Property
End Class

''' <remarks/>
<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34283"), _
 System.SerializableAttribute(), _
 System.Diagnostics.DebuggerStepThroughAttribute(), _
 System.ComponentModel.DesignerCategoryAttribute("code"), _
 System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
Partial Public Class typeZonaHeatingRisultati

    ''' <summary>
    ''' Three independent result references. Any of them left Nothing writes no element, so readers
    ''' must check each before use.
    ''' </summary>
    Private involucroField As typeZonaHeatingRisultatiInvolucro

    Private emissioneField As typeZonaHeatingRisultatiEmissione

    Private regolazioneField As typeZonaHeatingRisultatiRegolazione

    ''' <remarks/>
    Public Property involucro() As typeZonaHeatingRisultatiInvolucro
        Get
            Return Me.involucroField
        End Get
        Set(value As typeZonaHeatingRisultatiInvolucro)
            Me.involucroField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property emissione() As typeZonaHeatingRisultatiEmissione
        Get
            Return Me.emissioneField
        End Get
        Set(value As typeZonaHeatingRisultatiEmissione)
            Me.emissioneField = value
        End Set
    End Property

    ''' <remarks/>
    Public Property regolazione() As typeZonaHeatingRisultatiRegolazione
        Get
            Return Me.regolazioneField
        End Get
        Set(value As typeZonaHeatingRisultatiRegolazione)
            Me.regolazioneField = value
        End Set
    End Property
End Class
End Namespace
