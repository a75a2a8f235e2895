' Holds data-only classes that System.Xml.Serialization.XmlSerializer maps to and from XML for one
' certificate record: cadastral data, a qualified technician, owners, improvement measures and
' their combined total, building-plant systems, and the energy sources each system uses. No class
' here has logic. Each property reads or writes one private backing field. The system class is the
' only one that contains another: it holds an array of energy-source objects, so serializing a
' system also writes its sources inside it. The other classes relate only through matching integer
' identifiers such as IDCertificato, which callers must set consistently. Many optional numbers
' pair a value with a Boolean "Specified" flag, and the serializer reads both.
Namespace SACE2016

    ''' <summary>
    ''' These attributes apply in the same way to every class below. Serializable also allows
    ''' runtime binary serialization. AnonymousType:=True tells XmlSerializer that the type has no
    ''' global schema name and is defined inline by the element that uses it. The Namespace argument
    ''' puts the type's member elements in the SaCe namespace. DebuggerStepThrough makes the
    ''' debugger step over the accessors. No property carries an XmlElement name, so each element is
    ''' named exactly like its property, and renaming a property changes the XML.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoDatoCatastale

        ''' <summary>
        ''' This has no Specified partner, so the serializer always writes it. An instance whose
        ''' identifier was never assigned produces an element with value 0 instead of omitting it.
        ''' On read, a missing element leaves 0, which looks the same as an explicit 0.
        ''' </summary>
        Private iDDatiCatastaliField As Integer
        Private iDCertificatoField As Integer
        ''' <summary>
        ''' Companion flag for iDCertificatoField. It starts False after New, and while it is False
        ''' XmlSerializer omits the IDCertificato element even when the integer holds a real value.
        ''' For example, IDCertificato = 42 with this flag left False writes no IDCertificato at
        ''' all. When reading, the serializer sets the flag True only if the element is present.
        ''' </summary>
        Private iDCertificatoFieldSpecified As Boolean
        ''' <summary>
        ''' Strings need no Specified flag. Nothing leaves the element out of the output, while an
        ''' empty string writes an empty element. The text is kept exactly as assigned, with no
        ''' trimming or format checks.
        ''' </summary>
        Private foglioField As String
        Private mappaturaField As String
        Private subMappaturaField As String
        Private identificativoField As String
        Private iDSezioneField As Integer
        Private iDSezioneFieldSpecified As Boolean

        ''' <summary>
        ''' XmlSerializer requires a public parameterless constructor to create instances while
        ''' reading. Nothing is initialised here, so integers and decimals start at 0, flags at
        ''' False and strings at Nothing.
        ''' </summary>
        Public Sub New()
        End Sub

        Public Property IDDatiCatastali() As Integer
            Get
                Return Me.iDDatiCatastaliField
            End Get
            Set(ByVal value As Integer)
                Me.iDDatiCatastaliField = value
            End Set
        End Property

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlIgnore keeps this flag out of the XML itself. The serializer still finds the flag
        ''' through the "&lt;name&gt;Specified" naming pattern and uses it to decide whether
        ''' IDCertificato is written. If IDCertificato is renamed without renaming this property
        ''' too, the link is lost and the value is then written unconditionally.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDCertificatoSpecified() As Boolean
            Get
                Return Me.iDCertificatoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDCertificatoFieldSpecified = value
            End Set
        End Property

        Public Property Foglio() As String
            Get
                Return Me.foglioField
            End Get
            Set(ByVal value As String)
                Me.foglioField = value
            End Set
        End Property

        Public Property Mappatura() As String
            Get
                Return Me.mappaturaField
            End Get
            Set(ByVal value As String)
                Me.mappaturaField = value
            End Set
        End Property

        Public Property SubMappatura() As String
            Get
                Return Me.subMappaturaField
            End Get
            Set(ByVal value As String)
                Me.subMappaturaField = value
            End Set
        End Property

        Public Property Identificativo() As String
            Get
                Return Me.identificativoField
            End Get
            Set(ByVal value As String)
                Me.identificativoField = value
            End Set
        End Property

        ''' <summary>
        ''' Optional integer. When reading, an absent element leaves 0 here and IDSezioneSpecified
        ''' False. Callers should therefore test the flag, not the value, to tell a missing section
        ''' from a real 0.
        ''' </summary>
        Public Property IDSezione() As Integer
            Get
                Return Me.iDSezioneField
            End Get
            Set(ByVal value As Integer)
                Me.iDSezioneField = value
            End Set
        End Property

        ''' <summary>
        ''' Setting IDSezione alone is not enough for output: this must also be set True, otherwise
        ''' the value is dropped on write.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSezioneSpecified() As Boolean
            Get
                Return Me.iDSezioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSezioneFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Links one qualified technician to a certificate through three integers. Only the
    ''' technician's own identifier is mandatory in the XML.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoTecnicoQualificato

        ''' <summary>
        ''' No Specified partner, so this identifier is always serialized, even as 0.
        ''' </summary>
        Private iDTecnicoQualificatoField As Integer
        Private iDCertificatoField As Integer
        Private iDCertificatoFieldSpecified As Boolean
        ''' <summary>
        ''' Optional like IDCertificato. The integer and its flag below must be set together for the
        ''' element to appear.
        ''' </summary>
        Private iDSoggettoField As Integer
        Private iDSoggettoFieldSpecified As Boolean

        Public Sub New()
        End Sub

        Public Property IDTecnicoQualificato() As Integer
            Get
                Return Me.iDTecnicoQualificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDTecnicoQualificatoField = value
            End Set
        End Property

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDCertificatoSpecified() As Boolean
            Get
                Return Me.iDCertificatoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDCertificatoFieldSpecified = value
            End Set
        End Property

        Public Property IDSoggetto() As Integer
            Get
                Return Me.iDSoggettoField
            End Get
            Set(ByVal value As Integer)
                Me.iDSoggettoField = value
            End Set
        End Property

        ''' <summary>
        ''' Controls output of IDSoggetto. If it is False, any IDSoggetto value stays in memory but
        ''' is not written.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSoggettoSpecified() As Boolean
            Get
                Return Me.iDSoggettoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSoggettoFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one improvement measure proposed for a certificate: its type, a return estimate as
    ''' text, a description, and the reachable index and class values. Every numeric member except
    ''' the measure's own identifier is optional and paired with a Specified flag.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoInterventoMigliorativo

        ''' <summary>
        ''' The only member of this class without a Specified flag or a Nothing default. It is
        ''' always written, even when 0.
        ''' </summary>
        Private iDInterventoMigliorativoField As Integer
        Private iDCertificatoField As Integer
        Private iDCertificatoFieldSpecified As Boolean
        Private iDTipoInterventoMigliorativoField As Integer
        Private iDTipoInterventoMigliorativoFieldSpecified As Boolean
        ''' <summary>
        ''' Kept as a string, so whatever text the caller supplies is serialized unchanged. Nothing
        ''' here converts or validates it as a number.
        ''' </summary>
        Private anniStimaRitornoField As String
        ''' <summary>
        ''' The property name begins with a lowercase "f", and the element name copies it exactly.
        ''' XML element names are case-sensitive, so this member must keep that spelling to match
        ''' documents that use it. It is an Integer with its own Specified flag.
        ''' </summary>
        Private fRistrutturazioneImportanteField As Integer
        Private fRistrutturazioneImportanteFieldSpecified As Boolean
        ''' <summary>
        ''' Decimal values are written in the culture-independent xs:decimal form. A value of 12.5
        ''' becomes "12.5" whatever the machine's regional settings are.
        ''' </summary>
        Private indiceEpRaggiungibileField As Decimal
        Private indiceEpRaggiungibileFieldSpecified As Boolean
        ''' <summary>
        ''' Optional integer with a flag. Nothing in this class derives it from
        ''' IndiceEpRaggiungibile; both are stored exactly as callers assign them.
        ''' </summary>
        Private iDClasseEnergeticaRaggiungibileField As Integer
        Private iDClasseEnergeticaRaggiungibileFieldSpecified As Boolean
        ''' <summary>
        ''' Free text. Nothing omits the element; an empty string writes an empty one.
        ''' </summary>
        Private descrizioneInterventoMigliorativoField As String

        Public Sub New()
        End Sub

        Public Property IDInterventoMigliorativo() As Integer
            Get
                Return Me.iDInterventoMigliorativoField
            End Get
            Set(ByVal value As Integer)
                Me.iDInterventoMigliorativoField = value
            End Set
        End Property

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDCertificatoSpecified() As Boolean
            Get
                Return Me.iDCertificatoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDCertificatoFieldSpecified = value
            End Set
        End Property

        Public Property IDTipoInterventoMigliorativo() As Integer
            Get
                Return Me.iDTipoInterventoMigliorativoField
            End Get
            Set(ByVal value As Integer)
                Me.iDTipoInterventoMigliorativoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDTipoInterventoMigliorativoSpecified() As Boolean
            Get
                Return Me.iDTipoInterventoMigliorativoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDTipoInterventoMigliorativoFieldSpecified = value
            End Set
        End Property

        Public Property AnniStimaRitorno() As String
            Get
                Return Me.anniStimaRitornoField
            End Get
            Set(ByVal value As String)
                Me.anniStimaRitornoField = value
            End Set
        End Property

        ''' <summary>
        ''' Accessor named in lowercase to match its element. Changing the case here would rename
        ''' the XML element.
        ''' </summary>
        Public Property fRistrutturazioneImportante() As Integer
            Get
                Return Me.fRistrutturazioneImportanteField
            End Get
            Set(ByVal value As Integer)
                Me.fRistrutturazioneImportanteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property fRistrutturazioneImportanteSpecified() As Boolean
            Get
                Return Me.fRistrutturazioneImportanteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fRistrutturazioneImportanteFieldSpecified = value
            End Set
        End Property

        Public Property IndiceEpRaggiungibile() As Decimal
            Get
                Return Me.indiceEpRaggiungibileField
            End Get
            Set(ByVal value As Decimal)
                Me.indiceEpRaggiungibileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IndiceEpRaggiungibileSpecified() As Boolean
            Get
                Return Me.indiceEpRaggiungibileFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indiceEpRaggiungibileFieldSpecified = value
            End Set
        End Property

        Public Property IDClasseEnergeticaRaggiungibile() As Integer
            Get
                Return Me.iDClasseEnergeticaRaggiungibileField
            End Get
            Set(ByVal value As Integer)
                Me.iDClasseEnergeticaRaggiungibileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDClasseEnergeticaRaggiungibileSpecified() As Boolean
            Get
                Return Me.iDClasseEnergeticaRaggiungibileFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDClasseEnergeticaRaggiungibileFieldSpecified = value
            End Set
        End Property

        Public Property DescrizioneInterventoMigliorativo() As String
            Get
                Return Me.descrizioneInterventoMigliorativoField
            End Get
            Set(ByVal value As String)
                Me.descrizioneInterventoMigliorativoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds one owner of a certificate. Person fields (Nome, Cognome, CodiceFiscale) and company
    ''' fields (NomeAzienda, IDRagioneSociale, PartitaIva) sit side by side. Nothing in the class
    ''' forces either group to be filled, so callers decide which strings to leave as Nothing.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoProprietari

        Private iDProprietarioField As Integer
        ''' <summary>
        ''' Unlike most classes here, the certificate identifier in this class has no Specified
        ''' flag. It is always written and cannot be left out of an owner element.
        ''' </summary>
        Private iDCertificatoField As Integer
        ''' <summary>
        ''' Also mandatory in the XML. An unset value appears as 0.
        ''' </summary>
        Private iDTipoProprietarioField As Integer
        ''' <summary>
        ''' The person-name strings are independent. Each one is left out of the XML only while it
        ''' is Nothing.
        ''' </summary>
        Private nomeField As String
        Private cognomeField As String
        Private codiceFiscaleField As String
        ''' <summary>
        ''' Company-name text, independent of the person fields above. Both groups can be written
        ''' for the same owner if both are assigned.
        ''' </summary>
        Private nomeAziendaField As String
        Private iDRagioneSocialeField As Integer
        ''' <summary>
        ''' This is the only optional integer in the owner class. It stays False until a caller sets
        ''' it, so IDRagioneSociale is dropped by default.
        ''' </summary>
        Private iDRagioneSocialeFieldSpecified As Boolean
        ''' <summary>
        ''' Held as text, so leading zeros or other characters are preserved as assigned.
        ''' </summary>
        Private partitaIvaField As String

        Public Sub New()
        End Sub

        Public Property IDProprietario() As Integer
            Get
                Return Me.iDProprietarioField
            End Get
            Set(ByVal value As Integer)
                Me.iDProprietarioField = value
            End Set
        End Property

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        Public Property IDTipoProprietario() As Integer
            Get
                Return Me.iDTipoProprietarioField
            End Get
            Set(ByVal value As Integer)
                Me.iDTipoProprietarioField = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(ByVal value As String)
                Me.nomeField = value
            End Set
        End Property

        Public Property Cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set(ByVal value As String)
                Me.cognomeField = value
            End Set
        End Property

        Public Property CodiceFiscale() As String
            Get
                Return Me.codiceFiscaleField
            End Get
            Set(ByVal value As String)
                Me.codiceFiscaleField = value
            End Set
        End Property

        Public Property NomeAzienda() As String
            Get
                Return Me.nomeAziendaField
            End Get
            Set(ByVal value As String)
                Me.nomeAziendaField = value
            End Set
        End Property

        Public Property IDRagioneSociale() As Integer
            Get
                Return Me.iDRagioneSocialeField
            End Get
            Set(ByVal value As Integer)
                Me.iDRagioneSocialeField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDRagioneSocialeSpecified() As Boolean
            Get
                Return Me.iDRagioneSocialeFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDRagioneSocialeFieldSpecified = value
            End Set
        End Property

        Public Property PartitaIva() As String
            Get
                Return Me.partitaIvaField
            End Get
            Set(ByVal value As String)
                Me.partitaIvaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Holds the combined result of all improvement measures for one certificate: a total reachable
    ''' index and a total reachable class. The class only stores these values. Nothing here sums or
    ''' derives them from the individual measure objects.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoInterventoMigliorativoTotale

        ''' <summary>
        ''' Always written, since it has no Specified flag. This is the key that ties the total to
        ''' its certificate.
        ''' </summary>
        Private iDCertificatoField As Integer
        ''' <summary>
        ''' Optional decimal. The caller must set both this value and
        ''' IndiceEpRaggiungibileTotaleSpecified for it to appear in the output.
        ''' </summary>
        Private indiceEpRaggiungibileTotaleField As Decimal
        Private indiceEpRaggiungibileTotaleFieldSpecified As Boolean
        ''' <summary>
        ''' Optional integer, stored independently of the total index above.
        ''' </summary>
        Private iDClasseEnergeticaRaggiungibileTotaleField As Integer
        Private iDClasseEnergeticaRaggiungibileTotaleFieldSpecified As Boolean

        Public Sub New()
        End Sub

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        Public Property IndiceEpRaggiungibileTotale() As Decimal
            Get
                Return Me.indiceEpRaggiungibileTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.indiceEpRaggiungibileTotaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IndiceEpRaggiungibileTotaleSpecified() As Boolean
            Get
                Return Me.indiceEpRaggiungibileTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indiceEpRaggiungibileTotaleFieldSpecified = value
            End Set
        End Property

        Public Property IDClasseEnergeticaRaggiungibileTotale() As Integer
            Get
                Return Me.iDClasseEnergeticaRaggiungibileTotaleField
            End Get
            Set(ByVal value As Integer)
                Me.iDClasseEnergeticaRaggiungibileTotaleField = value
            End Set
        End Property

        ''' <summary>
        ''' While this is False, IDClasseEnergeticaRaggiungibileTotale is omitted on write, even if
        ''' it holds a value.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDClasseEnergeticaRaggiungibileTotaleSpecified() As Boolean
            Get
                Return Me.iDClasseEnergeticaRaggiungibileTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDClasseEnergeticaRaggiungibileTotaleFieldSpecified = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one building-plant system of a certificate: its service type, descriptive text,
    ''' installation year, generation, distribution, regulation and emission identifiers with
    ''' "Altro" free-text alternatives, and a set of energy and performance figures. It also owns
    ''' the array of energy sources the system uses.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoSistemaEdificioImpianto

        ''' <summary>
        ''' The system's own identifier, together with IDCertificato and IDTipoServizio below, is
        ''' always serialized because none of them has a flag.
        ''' </summary>
        Private iDSistemaEdificioImpiantoField As Integer
        Private iDCertificatoField As Integer
        Private iDTipoServizioField As Integer
        ''' <summary>
        ''' Plain text. Nothing here links it to CodiceImpianto.
        ''' </summary>
        Private descrizioneImpiantoField As String
        ''' <summary>
        ''' Optional year stored as an integer. With AnnoInstallazione = 2010 and
        ''' AnnoInstallazioneSpecified False, no year element is written at all.
        ''' </summary>
        Private annoInstallazioneField As Integer
        Private annoInstallazioneFieldSpecified As Boolean
        Private codiceImpiantoField As String
        ''' <summary>
        ''' Each coded choice here (generation, distribution, regulation, emission) pairs an
        ''' optional integer with an "Altro" string. The two are independent, and both are written
        ''' if both are set.
        ''' </summary>
        Private iDSistemaDiGenerazioneField As Integer
        Private iDSistemaDiGenerazioneFieldSpecified As Boolean
        ''' <summary>
        ''' Free-text alternative. It is written whenever it is not Nothing, regardless of
        ''' IDSistemaDiGenerazioneSpecified.
        ''' </summary>
        Private altroSistemaDiGenerazioneField As String
        ''' <summary>
        ''' Potenza, Rendimento and Cop are separate optional decimals. Nothing in the class
        ''' computes one from another or checks ranges.
        ''' </summary>
        Private potenzaField As Decimal
        Private potenzaFieldSpecified As Boolean
        Private rendimentoField As Decimal
        Private rendimentoFieldSpecified As Boolean
        Private copField As Decimal
        Private copFieldSpecified As Boolean
        ''' <summary>
        ''' Stored per system. The energy-source class has a field with the same name, but nothing
        ''' here keeps the two values in step.
        ''' </summary>
        Private energiaTermicaUtileField As Decimal
        Private energiaTermicaUtileFieldSpecified As Boolean
        ''' <summary>
        ''' SuperficieUtile and SuperficieUtileMedia are stored separately, each with its own flag.
        ''' Neither is derived from the other.
        ''' </summary>
        Private superficieUtileField As Decimal
        Private superficieUtileFieldSpecified As Boolean
        Private superficieUtileMediaField As Decimal
        Private superficieUtileMediaFieldSpecified As Boolean
        Private indiceEmissioneCO2Field As Decimal
        Private indiceEmissioneCO2FieldSpecified As Boolean
        Private iDSistemaDiDistribuzioneField As Integer
        Private iDSistemaDiDistribuzioneFieldSpecified As Boolean
        Private altroSistemaDiDistribuzioneField As String
        Private iDSistemaDiRegolazioneField As Integer
        Private iDSistemaDiRegolazioneFieldSpecified As Boolean
        Private altroSistemaDiRegolazioneField As String
        Private iDSistemaDiEmissioneField As Integer
        Private iDSistemaDiEmissioneFieldSpecified As Boolean
        Private altroSistemaDiEmissioneField As String
        Private efficienzaMediaStagionaleField As Decimal
        Private efficienzaMediaStagionaleFieldSpecified As Boolean
        ''' <summary>
        ''' IndiceEpren and IndiceEpnren are independent optional decimals. Setting one does not
        ''' affect the other or its flag.
        ''' </summary>
        Private indiceEprenField As Decimal
        Private indiceEprenFieldSpecified As Boolean
        Private indiceEpnrenField As Decimal
        Private indiceEpnrenFieldSpecified As Boolean
        Private superficieCaptanteField As Decimal
        Private superficieCaptanteFieldSpecified As Boolean
        ''' <summary>
        ''' The produced, self-consumed and exported energy values are stored as given. Nothing
        ''' enforces any relation among the three.
        ''' </summary>
        Private energiaProdottaField As Decimal
        Private energiaProdottaFieldSpecified As Boolean
        Private energiaAutoconsumataField As Decimal
        Private energiaAutoconsumataFieldSpecified As Boolean
        Private energiaEsportataField As Decimal
        Private energiaEsportataFieldSpecified As Boolean
        ''' <summary>
        ''' Backing array for the energy sources. It starts as Nothing, which writes no source
        ''' elements.
        ''' </summary>
        Private fontiEnergeticheUtilizzateField() As Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate

        Public Sub New()
        End Sub

        Public Property IDSistemaEdificioImpianto() As Integer
            Get
                Return Me.iDSistemaEdificioImpiantoField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaEdificioImpiantoField = value
            End Set
        End Property

        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property

        Public Property IDTipoServizio() As Integer
            Get
                Return Me.iDTipoServizioField
            End Get
            Set(ByVal value As Integer)
                Me.iDTipoServizioField = value
            End Set
        End Property

        Public Property DescrizioneImpianto() As String
            Get
                Return Me.descrizioneImpiantoField
            End Get
            Set(ByVal value As String)
                Me.descrizioneImpiantoField = value
            End Set
        End Property

        Public Property AnnoInstallazione() As Integer
            Get
                Return Me.annoInstallazioneField
            End Get
            Set(ByVal value As Integer)
                Me.annoInstallazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property AnnoInstallazioneSpecified() As Boolean
            Get
                Return Me.annoInstallazioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.annoInstallazioneFieldSpecified = value
            End Set
        End Property

        Public Property CodiceImpianto() As String
            Get
                Return Me.codiceImpiantoField
            End Get
            Set(ByVal value As String)
                Me.codiceImpiantoField = value
            End Set
        End Property

        Public Property IDSistemaDiGenerazione() As Integer
            Get
                Return Me.iDSistemaDiGenerazioneField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaDiGenerazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSistemaDiGenerazioneSpecified() As Boolean
            Get
                Return Me.iDSistemaDiGenerazioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSistemaDiGenerazioneFieldSpecified = value
            End Set
        End Property

        Public Property AltroSistemaDiGenerazione() As String
            Get
                Return Me.altroSistemaDiGenerazioneField
            End Get
            Set(ByVal value As String)
                Me.altroSistemaDiGenerazioneField = value
            End Set
        End Property

        Public Property Potenza() As Decimal
            Get
                Return Me.potenzaField
            End Get
            Set(ByVal value As Decimal)
                Me.potenzaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property PotenzaSpecified() As Boolean
            Get
                Return Me.potenzaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.potenzaFieldSpecified = value
            End Set
        End Property

        Public Property Rendimento() As Decimal
            Get
                Return Me.rendimentoField
            End Get
            Set(ByVal value As Decimal)
                Me.rendimentoField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property RendimentoSpecified() As Boolean
            Get
                Return Me.rendimentoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.rendimentoFieldSpecified = value
            End Set
        End Property

        Public Property Cop() As Decimal
            Get
                Return Me.copField
            End Get
            Set(ByVal value As Decimal)
                Me.copField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property CopSpecified() As Boolean
            Get
                Return Me.copFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.copFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaTermicaUtile() As Decimal
            Get
                Return Me.energiaTermicaUtileField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaTermicaUtileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaTermicaUtileSpecified() As Boolean
            Get
                Return Me.energiaTermicaUtileFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaTermicaUtileFieldSpecified = value
            End Set
        End Property

        Public Property SuperficieUtile() As Decimal
            Get
                Return Me.superficieUtileField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieUtileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property SuperficieUtileSpecified() As Boolean
            Get
                Return Me.superficieUtileFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.superficieUtileFieldSpecified = value
            End Set
        End Property

        Public Property SuperficieUtileMedia() As Decimal
            Get
                Return Me.superficieUtileMediaField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieUtileMediaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property SuperficieUtileMediaSpecified() As Boolean
            Get
                Return Me.superficieUtileMediaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.superficieUtileMediaFieldSpecified = value
            End Set
        End Property

        Public Property IndiceEmissioneCO2() As Decimal
            Get
                Return Me.indiceEmissioneCO2Field
            End Get
            Set(ByVal value As Decimal)
                Me.indiceEmissioneCO2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IndiceEmissioneCO2Specified() As Boolean
            Get
                Return Me.indiceEmissioneCO2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indiceEmissioneCO2FieldSpecified = value
            End Set
        End Property

        Public Property IDSistemaDiDistribuzione() As Integer
            Get
                Return Me.iDSistemaDiDistribuzioneField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaDiDistribuzioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSistemaDiDistribuzioneSpecified() As Boolean
            Get
                Return Me.iDSistemaDiDistribuzioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSistemaDiDistribuzioneFieldSpecified = value
            End Set
        End Property

        Public Property AltroSistemaDiDistribuzione() As String
            Get
                Return Me.altroSistemaDiDistribuzioneField
            End Get
            Set(ByVal value As String)
                Me.altroSistemaDiDistribuzioneField = value
            End Set
        End Property

        Public Property IDSistemaDiRegolazione() As Integer
            Get
                Return Me.iDSistemaDiRegolazioneField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaDiRegolazioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSistemaDiRegolazioneSpecified() As Boolean
            Get
                Return Me.iDSistemaDiRegolazioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSistemaDiRegolazioneFieldSpecified = value
            End Set
        End Property

        Public Property AltroSistemaDiRegolazione() As String
            Get
                Return Me.altroSistemaDiRegolazioneField
            End Get
            Set(ByVal value As String)
                Me.altroSistemaDiRegolazioneField = value
            End Set
        End Property

        Public Property IDSistemaDiEmissione() As Integer
            Get
                Return Me.iDSistemaDiEmissioneField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaDiEmissioneField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IDSistemaDiEmissioneSpecified() As Boolean
            Get
                Return Me.iDSistemaDiEmissioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.iDSistemaDiEmissioneFieldSpecified = value
            End Set
        End Property

        Public Property AltroSistemaDiEmissione() As String
            Get
                Return Me.altroSistemaDiEmissioneField
            End Get
            Set(ByVal value As String)
                Me.altroSistemaDiEmissioneField = value
            End Set
        End Property

        Public Property EfficienzaMediaStagionale() As Decimal
            Get
                Return Me.efficienzaMediaStagionaleField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaMediaStagionaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EfficienzaMediaStagionaleSpecified() As Boolean
            Get
                Return Me.efficienzaMediaStagionaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.efficienzaMediaStagionaleFieldSpecified = value
            End Set
        End Property

        Public Property IndiceEpren() As Decimal
            Get
                Return Me.indiceEprenField
            End Get
            Set(ByVal value As Decimal)
                Me.indiceEprenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IndiceEprenSpecified() As Boolean
            Get
                Return Me.indiceEprenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indiceEprenFieldSpecified = value
            End Set
        End Property

        Public Property IndiceEpnren() As Decimal
            Get
                Return Me.indiceEpnrenField
            End Get
            Set(ByVal value As Decimal)
                Me.indiceEpnrenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property IndiceEpnrenSpecified() As Boolean
            Get
                Return Me.indiceEpnrenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.indiceEpnrenFieldSpecified = value
            End Set
        End Property

        Public Property SuperficieCaptante() As Decimal
            Get
                Return Me.superficieCaptanteField
            End Get
            Set(ByVal value As Decimal)
                Me.superficieCaptanteField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property SuperficieCaptanteSpecified() As Boolean
            Get
                Return Me.superficieCaptanteFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.superficieCaptanteFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaProdotta() As Decimal
            Get
                Return Me.energiaProdottaField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaProdottaField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaProdottaSpecified() As Boolean
            Get
                Return Me.energiaProdottaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaProdottaFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaAutoconsumata() As Decimal
            Get
                Return Me.energiaAutoconsumataField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaAutoconsumataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaAutoconsumataSpecified() As Boolean
            Get
                Return Me.energiaAutoconsumataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaAutoconsumataFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaEsportata() As Decimal
            Get
                Return Me.energiaEsportataField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaEsportataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaEsportataSpecified() As Boolean
            Get
                Return Me.energiaEsportataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaEsportataFieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' With XmlElement on an array, each item is written as its own sibling element named
        ''' FontiEnergeticheUtilizzate directly inside the system element, with no wrapper element.
        ''' Adding an XmlArray wrapper or renaming this element would change the document layout.
        ''' </summary>
        <System.Xml.Serialization.XmlElement("FontiEnergeticheUtilizzate")> _
        Public Property FontiEnergeticheUtilizzate() As Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate()
            Get
                ' Returns the stored array itself, not a copy. Changes a caller makes to its items
                ' affect this system.
                Return Me.fontiEnergeticheUtilizzateField
            End Get
            Set(ByVal value As Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate())
                Me.fontiEnergeticheUtilizzateField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Describes one energy source used by a building-plant system: its type, an "Altro" text
    ''' alternative, useful thermal energy, renewable, non-renewable and total primary energy, the
    ''' conversion factors, the annual quantity consumed and the CO2 figures. Every number except
    ''' the three identifiers at the top and IDCertificato is optional.
    ''' </summary>
    <System.Serializable(), _
     System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.0.30319.34283"), _
     System.Diagnostics.DebuggerStepThrough(), _
     System.ComponentModel.DesignerCategory("code"), _
     System.Xml.Serialization.XmlType(AnonymousType:=True, [Namespace]:="http://simatica.it/SaCe")> _
    Public Class Cert2016CertificatoSistemaEdificioImpiantoFontiEnergeticheUtilizzate

        ''' <summary>
        ''' The source's own identifier. It is always serialized.
        ''' </summary>
        Private iDFontiEnergeticheUtilizzateField As Integer
        ''' <summary>
        ''' Holds the identifier of the owning system. Nothing here copies it from the parent, so
        ''' callers must set it to match that parent's IDSistemaEdificioImpianto.
        ''' </summary>
        Private iDSistemaEdificioImpiantoField As Integer
        ''' <summary>
        ''' Mandatory integer. AltroFonteEnergeticaUtilizzata below is a separate string with no tie
        ''' to it.
        ''' </summary>
        Private iDTipoFonteEnergeticaField As Integer
        Private altroFonteEnergeticaUtilizzataField As String
        ''' <summary>
        ''' Separate from the same-named field on the system class. Each object serializes its own
        ''' value.
        ''' </summary>
        Private energiaTermicaUtileField As Decimal
        Private energiaTermicaUtileFieldSpecified As Boolean
        ''' <summary>
        ''' The renewable, non-renewable and total primary energy values are stored independently.
        ''' For example, setting EnergiaPrimariaRen = 10 and EnergiaPrimariaRnen = 20 leaves
        ''' EnergiaPrimariaTotale at 0 and unflagged until a caller assigns it.
        ''' </summary>
        Private energiaPrimariaRenField As Decimal
        Private energiaPrimariaRenFieldSpecified As Boolean
        Private energiaPrimariaRnenField As Decimal
        Private energiaPrimariaRnenFieldSpecified As Boolean
        Private energiaPrimariaTotaleField As Decimal
        Private energiaPrimariaTotaleFieldSpecified As Boolean
        ''' <summary>
        ''' The conversion factors are stored only. No code here multiplies them by the consumed
        ''' quantity or checks them against the primary energy values.
        ''' </summary>
        Private fattoreConversioneEnergiaPrimariaRenField As Decimal
        Private fattoreConversioneEnergiaPrimariaRenFieldSpecified As Boolean
        Private fattoreConversioneEnergiaPrimariaRnenField As Decimal
        Private fattoreConversioneEnergiaPrimariaRnenFieldSpecified As Boolean
        Private fattoreConversioneEnergiaPrimariaTotaleField As Decimal
        Private fattoreConversioneEnergiaPrimariaTotaleFieldSpecified As Boolean
        Private fattoreConversioneVettoreField As Decimal
        Private fattoreConversioneVettoreFieldSpecified As Boolean
        ''' <summary>
        ''' QuantitaAnnuaConsumata, FattoreConversioneCO2 and EmissioniCO2 are three independent
        ''' optional decimals. Emissions are not computed from the other two.
        ''' </summary>
        Private quantitaAnnuaConsumataField As Decimal
        Private quantitaAnnuaConsumataFieldSpecified As Boolean
        Private fattoreConversioneCO2Field As Decimal
        Private fattoreConversioneCO2FieldSpecified As Boolean
        Private emissioniCO2Field As Decimal
        Private emissioniCO2FieldSpecified As Boolean
        ''' <summary>
        ''' Declared last and without a Specified flag. Each source therefore always writes a
        ''' certificate identifier, which callers must keep consistent with the owning system's.
        ''' </summary>
        Private iDCertificatoField As Integer

        Public Sub New()
        End Sub

        Public Property IDFontiEnergeticheUtilizzate() As Integer
            Get
                Return Me.iDFontiEnergeticheUtilizzateField
            End Get
            Set(ByVal value As Integer)
                Me.iDFontiEnergeticheUtilizzateField = value
            End Set
        End Property

        Public Property IDSistemaEdificioImpianto() As Integer
            Get
                Return Me.iDSistemaEdificioImpiantoField
            End Get
            Set(ByVal value As Integer)
                Me.iDSistemaEdificioImpiantoField = value
            End Set
        End Property

        Public Property IDTipoFonteEnergetica() As Integer
            Get
                Return Me.iDTipoFonteEnergeticaField
            End Get
            Set(ByVal value As Integer)
                Me.iDTipoFonteEnergeticaField = value
            End Set
        End Property

        Public Property AltroFonteEnergeticaUtilizzata() As String
            Get
                Return Me.altroFonteEnergeticaUtilizzataField
            End Get
            Set(ByVal value As String)
                Me.altroFonteEnergeticaUtilizzataField = value
            End Set
        End Property

        Public Property EnergiaTermicaUtile() As Decimal
            Get
                Return Me.energiaTermicaUtileField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaTermicaUtileField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaTermicaUtileSpecified() As Boolean
            Get
                Return Me.energiaTermicaUtileFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaTermicaUtileFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaPrimariaRen() As Decimal
            Get
                Return Me.energiaPrimariaRenField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaPrimariaRenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaPrimariaRenSpecified() As Boolean
            Get
                Return Me.energiaPrimariaRenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaPrimariaRenFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaPrimariaRnen() As Decimal
            Get
                Return Me.energiaPrimariaRnenField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaPrimariaRnenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaPrimariaRnenSpecified() As Boolean
            Get
                Return Me.energiaPrimariaRnenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaPrimariaRnenFieldSpecified = value
            End Set
        End Property

        Public Property EnergiaPrimariaTotale() As Decimal
            Get
                Return Me.energiaPrimariaTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaPrimariaTotaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EnergiaPrimariaTotaleSpecified() As Boolean
            Get
                Return Me.energiaPrimariaTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.energiaPrimariaTotaleFieldSpecified = value
            End Set
        End Property

        Public Property FattoreConversioneEnergiaPrimariaRen() As Decimal
            Get
                Return Me.fattoreConversioneEnergiaPrimariaRenField
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreConversioneEnergiaPrimariaRenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property FattoreConversioneEnergiaPrimariaRenSpecified() As Boolean
            Get
                Return Me.fattoreConversioneEnergiaPrimariaRenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreConversioneEnergiaPrimariaRenFieldSpecified = value
            End Set
        End Property

        Public Property FattoreConversioneEnergiaPrimariaRnen() As Decimal
            Get
                Return Me.fattoreConversioneEnergiaPrimariaRnenField
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreConversioneEnergiaPrimariaRnenField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property FattoreConversioneEnergiaPrimariaRnenSpecified() As Boolean
            Get
                Return Me.fattoreConversioneEnergiaPrimariaRnenFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreConversioneEnergiaPrimariaRnenFieldSpecified = value
            End Set
        End Property

        Public Property FattoreConversioneEnergiaPrimariaTotale() As Decimal
            Get
                Return Me.fattoreConversioneEnergiaPrimariaTotaleField
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreConversioneEnergiaPrimariaTotaleField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property FattoreConversioneEnergiaPrimariaTotaleSpecified() As Boolean
            Get
                Return Me.fattoreConversioneEnergiaPrimariaTotaleFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreConversioneEnergiaPrimariaTotaleFieldSpecified = value
            End Set
        End Property

        Public Property FattoreConversioneVettore() As Decimal
            Get
                Return Me.fattoreConversioneVettoreField
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreConversioneVettoreField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property FattoreConversioneVettoreSpecified() As Boolean
            Get
                Return Me.fattoreConversioneVettoreFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreConversioneVettoreFieldSpecified = value
            End Set
        End Property

        Public Property QuantitaAnnuaConsumata() As Decimal
            Get
                Return Me.quantitaAnnuaConsumataField
            End Get
            Set(ByVal value As Decimal)
                Me.quantitaAnnuaConsumataField = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property QuantitaAnnuaConsumataSpecified() As Boolean
            Get
                Return Me.quantitaAnnuaConsumataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.quantitaAnnuaConsumataFieldSpecified = value
            End Set
        End Property

        Public Property FattoreConversioneCO2() As Decimal
            Get
                Return Me.fattoreConversioneCO2Field
            End Get
            Set(ByVal value As Decimal)
                Me.fattoreConversioneCO2Field = value
            End Set
        End Property

        <System.Xml.Serialization.XmlIgnore()> _
        Public Property FattoreConversioneCO2Specified() As Boolean
            Get
                Return Me.fattoreConversioneCO2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.fattoreConversioneCO2FieldSpecified = value
            End Set
        End Property

        Public Property EmissioniCO2() As Decimal
            Get
                Return Me.emissioniCO2Field
            End Get
            Set(ByVal value As Decimal)
                Me.emissioniCO2Field = value
            End Set
        End Property

        ''' <summary>
        ''' Like every flag here, this one defaults to False. A newly set EmissioniCO2 is therefore
        ''' not written unless this is also set True.
        ''' </summary>
        <System.Xml.Serialization.XmlIgnore()> _
        Public Property EmissioniCO2Specified() As Boolean
            Get
                Return Me.emissioniCO2FieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.emissioniCO2FieldSpecified = value
            End Set
        End Property

        ''' <summary>
        ''' Always serialized, even when 0, because it has no companion flag.
        ''' </summary>
        Public Property IDCertificato() As Integer
            Get
                Return Me.iDCertificatoField
            End Get
            Set(ByVal value As Integer)
                Me.iDCertificatoField = value
            End Set
        End Property
    End Class

End Namespace
