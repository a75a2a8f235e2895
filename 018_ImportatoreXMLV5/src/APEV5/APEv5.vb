' Holds the object model that XmlSerializer maps to and from the V5 XML document: every class is a
' plain container in which each public property reads or writes one private backing field, and the
' property name, with its exact case, becomes the XML element name. Reading constructs each
' object, which applies any field initialiser, and then calls setters only for the elements
' present in the document, so absent elements keep those initial values. Optional value-type
' elements are handled by a Boolean companion named with the suffix Specified, which the
' serializer consults on writing and sets on reading. Nesting follows the document:
' typeDatiImpianti holds one object per plant category, each with its plants, an efficienza and a
' shared typePrestazione, while typeFotovoltaico and typeDatiGeneraliCalcolo carry panel, result,
' site and irradiation data.
Namespace APEV5

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeFotovoltaicoRisultatiValori

        ''' <summary>
        ''' One set of eight Decimal energy figures; typeFotovoltaicoRisultati uses this same class
        ''' for each monthly entry and for the annual totals, so a field added here appears in both
        ''' places in the XML. No field has a Specified companion, so an unset value is still
        ''' written, as 0.
        ''' </summary>
        Private energiaProdottaField As Decimal

        ''' <summary>
        ''' The energiaUtile properties differ only by their letter suffix; each becomes its own
        ''' element named exactly after its property, so renaming or recasing a property changes the
        ''' XML the serializer writes and expects.
        ''' </summary>
        Private energiaUtileHField As Decimal

        Private energiaUtileCField As Decimal

        Private energiaUtileWField As Decimal

        Private energiaUtileVField As Decimal

        Private energiaUtileLField As Decimal

        Private energiaUtileTField As Decimal

        ''' <summary>
        ''' The class stores energiaEsportata on its own; nothing here derives it from
        ''' energiaProdotta or the energiaUtile values, nor recalculates it when they change, so any
        ''' balance between them is the caller's to compute.
        ''' </summary>
        Private energiaEsportataField As Decimal

        ''' <remarks/>
        Public Property energiaProdotta() As Decimal
            Get
                Return Me.energiaProdottaField
            End Get
            Set(ByVal value As Decimal)
                ' The setter takes any Decimal, including negative values, without checks; range
                ' rules, if any, must be enforced by the code that fills these objects.
                Me.energiaProdottaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileH() As Decimal
            Get
                Return Me.energiaUtileHField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileHField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileC() As Decimal
            Get
                Return Me.energiaUtileCField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileCField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileW() As Decimal
            Get
                Return Me.energiaUtileWField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileWField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileV() As Decimal
            Get
                Return Me.energiaUtileVField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileVField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileL() As Decimal
            Get
                Return Me.energiaUtileLField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileLField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaUtileT() As Decimal
            Get
                Return Me.energiaUtileTField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaUtileTField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property energiaEsportata() As Decimal
            Get
                Return Me.energiaEsportataField
            End Get
            Set(ByVal value As Decimal)
                Me.energiaEsportataField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeFotovoltaicoRisultati

        ''' <summary>
        ''' Serialized as a wrapper element valoriMensili with one child element named mese per
        ''' array entry; nothing limits the number of entries, and a Nothing array writes no
        ''' valoriMensili element at all.
        ''' </summary>
        Private valoriMensiliField() As typeFotovoltaicoRisultatiValori

        ''' <summary>
        ''' Annual figures are a single element of the same type as each monthly entry, not an
        ''' aggregate computed from valoriMensili; the two are set independently.
        ''' </summary>
        Private valoriAnnualiField As typeFotovoltaicoRisultatiValori

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("mese", IsNullable:=False)>
        Public Property valoriMensili() As typeFotovoltaicoRisultatiValori()
            Get
                ' Returns the stored array reference itself, so a caller that changes an entry in
                ' the returned array changes this object's data directly.
                Return Me.valoriMensiliField
            End Get
            Set(ByVal value As typeFotovoltaicoRisultatiValori())
                ' Stores the caller's array reference without copying it; later changes the caller
                ' makes to that array show up here and in any XML written afterwards.
                Me.valoriMensiliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property valoriAnnuali() As typeFotovoltaicoRisultatiValori
            Get
                Return Me.valoriAnnualiField
            End Get
            Set(ByVal value As typeFotovoltaicoRisultatiValori)
                Me.valoriAnnualiField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeFotovoltaicoPannelli

        ''' <summary>
        ''' One panel group: two Decimal values for area and tilt and two Byte codes. None of the
        ''' four has a Specified companion, so every one is always written, as 0 when never set.
        ''' </summary>
        Private superficiePannelliField As Decimal

        ''' <summary>
        ''' Decimal allows fractional values here, unlike orientamentoPannelli, which can only hold
        ''' whole numbers.
        ''' </summary>
        Private inclinazionePannelliField As Decimal

        ''' <summary>
        ''' As a Byte this can only hold whole numbers from 0 to 255; a document with a value
        ''' outside that range, or with a fraction, makes deserialization fail rather than clamp.
        ''' </summary>
        Private orientamentoPannelliField As Byte

        ''' <summary>
        ''' A numeric code held as a Byte; the class attaches no meaning to its values and accepts
        ''' any of 0 to 255.
        ''' </summary>
        Private tipologiaField As Byte

        ''' <remarks/>
        Public Property superficiePannelli() As Decimal
            Get
                Return Me.superficiePannelliField
            End Get
            Set(ByVal value As Decimal)
                Me.superficiePannelliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property inclinazionePannelli() As Decimal
            Get
                Return Me.inclinazionePannelliField
            End Get
            Set(ByVal value As Decimal)
                Me.inclinazionePannelliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property orientamentoPannelli() As Byte
            Get
                Return Me.orientamentoPannelliField
            End Get
            Set(ByVal value As Byte)
                Me.orientamentoPannelliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property tipologia() As Byte
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeFotovoltaico

        ''' <summary>
        ''' Written as a wrapper element listaPannelli holding one pannelli element per panel group;
        ''' the order of the array is the order in the XML.
        ''' </summary>
        Private listaPannelliField() As typeFotovoltaicoPannelli

        ''' <summary>
        ''' Holds the monthly and annual results; when left as Nothing, no risultati element is
        ''' written.
        ''' </summary>
        Private risultatiField As typeFotovoltaicoRisultati

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("pannelli", IsNullable:=False)>
        Public Property listaPannelli() As typeFotovoltaicoPannelli()
            Get
                Return Me.listaPannelliField
            End Get
            Set(ByVal value As typeFotovoltaicoPannelli())
                Me.listaPannelliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property risultati() As typeFotovoltaicoRisultati
            Get
                Return Me.risultatiField
            End Get
            Set(ByVal value As typeFotovoltaicoRisultati)
                Me.risultatiField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeTrasporto

        ''' <summary>
        ''' A code held as a Byte with no Specified companion, so it is always written, as 0 if
        ''' never set.
        ''' </summary>
        Private tipologiaField As Byte

        ''' <summary>
        ''' Written only when portataSpecified is True: setting portata to 12.5 alone produces no
        ''' portata element, and the caller must also set portataSpecified to True. On reading, the
        ''' serializer sets portataSpecified to True when the element is present.
        ''' </summary>
        Private portataField As Decimal

        ''' <summary>
        ''' Backing flag for portataSpecified; it starts False, so a new instance omits portata
        ''' until the flag is set.
        ''' </summary>
        Private portataFieldSpecified As Boolean

        ''' <summary>
        ''' Declared as String although the XML type is integer, so values of any size fit, but
        ''' callers must parse it before doing arithmetic; Nothing omits the element.
        ''' </summary>
        Private corseGiornaliereField As String

        ''' <summary>
        ''' Unlike portata, dislivello has no Specified companion and is therefore always written,
        ''' as 0 when unset.
        ''' </summary>
        Private dislivelloField As Decimal

        ''' <remarks/>
        Public Property tipologia() As Byte
            Get
                Return Me.tipologiaField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property portata() As Decimal
            Get
                Return Me.portataField
            End Get
            Set(ByVal value As Decimal)
                Me.portataField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property portataSpecified() As Boolean
            Get
                Return Me.portataFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.portataFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="integer")>
        Public Property corseGiornaliere() As String
            Get
                Return Me.corseGiornaliereField
            End Get
            Set(ByVal value As String)
                Me.corseGiornaliereField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property dislivello() As Decimal
            Get
                Return Me.dislivelloField
            End Get
            Set(ByVal value As Decimal)
                Me.dislivelloField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeDatiGeneraliCalcolo

        ''' <summary>
        ''' A calculation code held as a Byte; with no initialiser it starts at 0, whereas the next
        ''' two codes start at 1.
        ''' </summary>
        Private tipologiaInterventoField As Byte

        ''' <summary>
        ''' Starts at 1, so both a new instance and a document that lacks this element yield 1; with
        ''' no Specified companion the value is always written, meaning a caller that never sets it
        ''' emits 1.
        ''' </summary>
        Private proceduraCalcoloField As Byte = 1

        ''' <summary>
        ''' Same rule as proceduraCalcolo: the initial value 1 survives whenever the element is
        ''' absent or the caller never assigns it.
        ''' </summary>
        Private metodoCalcoloField As Byte = 1

        ''' <summary>
        ''' The explicit 0 equals the Byte default, so this initialiser changes nothing at run time;
        ''' the value is still always written.
        ''' </summary>
        Private superficiCalcoloField As Byte = 0

        ''' <summary>
        ''' Stored as a String, so leading zeros in the code are kept exactly as read; Nothing omits
        ''' the element.
        ''' </summary>
        Private codiceISTATField As String

        Private regioneField As String

        Private comuneField As String

        Private indirizzoField As String

        Private civicoField As String

        ''' <summary>
        ''' Paired with nPianiComplessiviSpecified: the count is written only when that flag is
        ''' True, and a document without the element leaves the flag False and the value 0.
        ''' </summary>
        Private nPianiComplessiviField As Byte

        Private nPianiComplessiviFieldSpecified As Boolean

        ''' <summary>
        ''' Same Specified pairing as nPianiComplessivi; nothing checks that this count is not
        ''' greater than nPianiComplessivi.
        ''' </summary>
        Private nPianiFTRiscField As Byte

        Private nPianiFTRiscFieldSpecified As Boolean

        ''' <summary>
        ''' Optional year paired with annoUltimaRistrutturazioneSpecified; reading a document
        ''' without the element leaves 0 here and False in the flag, so callers should test the flag
        ''' rather than compare with 0.
        ''' </summary>
        Private annoUltimaRistrutturazioneField As UInteger

        Private annoUltimaRistrutturazioneFieldSpecified As Boolean

        ''' <summary>
        ''' Written with the xs:date data type, so only the date part is serialized and any time of
        ''' day is dropped; it is emitted only when dataTitoloAbilitativoSpecified is True.
        ''' </summary>
        Private dataTitoloAbilitativoField As Date

        Private dataTitoloAbilitativoFieldSpecified As Boolean

        ''' <summary>
        ''' Always written, with no Specified companion; a new instance starts at 0 here, whereas
        ''' gradiGiorno in typeDatiExtra starts at 1, and nothing keeps the two equal.
        ''' </summary>
        Private gradiGiornoField As UInteger

        ''' <summary>
        ''' A String with no format check; Nothing omits the element.
        ''' </summary>
        Private zonaClimaticaField As String

        ''' <summary>
        ''' Latitude and longitude are plain Decimals with no range check, so a value such as 200 is
        ''' stored and written unchanged.
        ''' </summary>
        Private latitudineGISField As Decimal

        Private longitudineGISField As Decimal

        ''' <summary>
        ''' Always written; an unset altitude appears as 0 in the XML.
        ''' </summary>
        Private altitudineField As Decimal

        ''' <summary>
        ''' Written as a wrapper element temperatureMedieMensili with one valore child per entry;
        ''' nothing enforces the number of entries or ties it to the other monthly arrays.
        ''' </summary>
        Private temperatureMedieMensiliField() As Decimal

        ''' <summary>
        ''' The field is lower-case but the property is UmiditaRelativaMensile, and the element name
        ''' comes from the property, so the XML element starts with a capital U.
        ''' </summary>
        Private umiditaRelativaMensileField() As Decimal

        ''' <summary>
        ''' Exposed through the property Irradiazioni, so the element name is capitalised; Nothing
        ''' omits the whole irradiation block.
        ''' </summary>
        Private irradiazioniField As typeDatiGeneraliCalcoloIrradiazioni

        ''' <remarks/>
        Public Property tipologiaIntervento() As Byte
            Get
                Return Me.tipologiaInterventoField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaInterventoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property proceduraCalcolo() As Byte
            Get
                Return Me.proceduraCalcoloField
            End Get
            Set(ByVal value As Byte)
                Me.proceduraCalcoloField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property metodoCalcolo() As Byte
            Get
                Return Me.metodoCalcoloField
            End Get
            Set(ByVal value As Byte)
                Me.metodoCalcoloField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property superficiCalcolo() As Byte
            Get
                Return Me.superficiCalcoloField
            End Get
            Set(ByVal value As Byte)
                Me.superficiCalcoloField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property codiceISTAT() As String
            Get
                Return Me.codiceISTATField
            End Get
            Set(ByVal value As String)
                Me.codiceISTATField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property regione() As String
            Get
                Return Me.regioneField
            End Get
            Set(ByVal value As String)
                Me.regioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property comune() As String
            Get
                Return Me.comuneField
            End Get
            Set(ByVal value As String)
                Me.comuneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set(ByVal value As String)
                Me.indirizzoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property civico() As String
            Get
                Return Me.civicoField
            End Get
            Set(ByVal value As String)
                Me.civicoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property nPianiComplessivi() As Byte
            Get
                Return Me.nPianiComplessiviField
            End Get
            Set(ByVal value As Byte)
                Me.nPianiComplessiviField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nPianiComplessiviSpecified() As Boolean
            Get
                Return Me.nPianiComplessiviFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.nPianiComplessiviFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property nPianiFTRisc() As Byte
            Get
                Return Me.nPianiFTRiscField
            End Get
            Set(ByVal value As Byte)
                Me.nPianiFTRiscField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property nPianiFTRiscSpecified() As Boolean
            Get
                Return Me.nPianiFTRiscFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.nPianiFTRiscFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property annoUltimaRistrutturazione() As UInteger
            Get
                Return Me.annoUltimaRistrutturazioneField
            End Get
            Set(ByVal value As UInteger)
                Me.annoUltimaRistrutturazioneField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property annoUltimaRistrutturazioneSpecified() As Boolean
            Get
                Return Me.annoUltimaRistrutturazioneFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.annoUltimaRistrutturazioneFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dataTitoloAbilitativo() As Date
            Get
                ' Returns the full Date, but only its date part survives a write and read, so 2 PM
                ' on a given day comes back as midnight of that day.
                Return Me.dataTitoloAbilitativoField
            End Get
            Set(ByVal value As Date)
                Me.dataTitoloAbilitativoField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property dataTitoloAbilitativoSpecified() As Boolean
            Get
                ' The serializer reads this flag before writing dataTitoloAbilitativo and sets it
                ' to True when it reads that element.
                Return Me.dataTitoloAbilitativoFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.dataTitoloAbilitativoFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property gradiGiorno() As UInteger
            Get
                Return Me.gradiGiornoField
            End Get
            Set(ByVal value As UInteger)
                Me.gradiGiornoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property zonaClimatica() As String
            Get
                Return Me.zonaClimaticaField
            End Get
            Set(ByVal value As String)
                Me.zonaClimaticaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property latitudineGIS() As Decimal
            Get
                Return Me.latitudineGISField
            End Get
            Set(ByVal value As Decimal)
                Me.latitudineGISField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property longitudineGIS() As Decimal
            Get
                Return Me.longitudineGISField
            End Get
            Set(ByVal value As Decimal)
                Me.longitudineGISField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property altitudine() As Decimal
            Get
                Return Me.altitudineField
            End Get
            Set(ByVal value As Decimal)
                Me.altitudineField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property temperatureMedieMensili() As Decimal()
            Get
                Return Me.temperatureMedieMensiliField
            End Get
            Set(ByVal value As Decimal())
                Me.temperatureMedieMensiliField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property UmiditaRelativaMensile() As Decimal()
            Get
                ' The returned reference is the stored array itself, so edits through it change
                ' this object.
                Return Me.umiditaRelativaMensileField
            End Get
            Set(ByVal value As Decimal())
                Me.umiditaRelativaMensileField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property Irradiazioni() As typeDatiGeneraliCalcoloIrradiazioni
            Get
                ' Returns the nested irradiation object by reference; changes made through it
                ' apply to this instance.
                Return Me.irradiazioniField
            End Get
            Set(ByVal value As typeDatiGeneraliCalcoloIrradiazioni)
                Me.irradiazioniField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiGeneraliCalcoloIrradiazioni

        ''' <summary>
        ''' Marked as an anonymous XML type, so it maps only to the content of the Irradiazioni
        ''' element. It holds nine Decimal arrays, one per orientation plus orizzontale, each
        ''' written as its own wrapper with valore children.
        ''' </summary>
        Private nordField() As Decimal

        ''' <summary>
        ''' Like every array in this class, nordEst is independent: nothing requires the nine arrays
        ''' to have the same length or to be set together, and a Nothing array omits its element.
        ''' </summary>
        Private nordEstField() As Decimal

        ''' <summary>
        ''' The property names use mixed case (nord and nordEst lower-case, Est and the others
        ''' capitalised), and each element is named exactly as its property, so the case is part of
        ''' the XML contract.
        ''' </summary>
        Private estField() As Decimal

        Private sudEstField() As Decimal

        Private sudOvestField() As Decimal

        Private ovestField() As Decimal

        Private nordOvestField() As Decimal

        ''' <summary>
        ''' orizzontale follows the same pattern as the directional arrays and is stored
        ''' independently of them.
        ''' </summary>
        Private orizzontaleField() As Decimal

        ''' <summary>
        ''' Sud is declared after orizzontale rather than next to the other southern orientations;
        ''' its element name is the capitalised property name Sud.
        ''' </summary>
        Private sudField() As Decimal

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property nord() As Decimal()
            Get
                Return Me.nordField
            End Get
            Set(ByVal value As Decimal())
                Me.nordField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property nordEst() As Decimal()
            Get
                Return Me.nordEstField
            End Get
            Set(ByVal value As Decimal())
                Me.nordEstField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property Est() As Decimal()
            Get
                Return Me.estField
            End Get
            Set(ByVal value As Decimal())
                Me.estField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property SudEst() As Decimal()
            Get
                Return Me.sudEstField
            End Get
            Set(ByVal value As Decimal())
                Me.sudEstField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property SudOvest() As Decimal()
            Get
                Return Me.sudOvestField
            End Get
            Set(ByVal value As Decimal())
                Me.sudOvestField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property Ovest() As Decimal()
            Get
                Return Me.ovestField
            End Get
            Set(ByVal value As Decimal())
                Me.ovestField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property NordOvest() As Decimal()
            Get
                Return Me.nordOvestField
            End Get
            Set(ByVal value As Decimal())
                Me.nordOvestField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property orizzontale() As Decimal()
            Get
                Return Me.orizzontaleField
            End Get
            Set(ByVal value As Decimal())
                Me.orizzontaleField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("valore", IsNullable:=False)>
        Public Property Sud() As Decimal()
            Get
                Return Me.sudField
            End Get
            Set(ByVal value As Decimal())
                Me.sudField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeDatiExtra

        ''' <summary>
        ''' comune and regione duplicate values also held in typeDatiGeneraliCalcolo; nothing links
        ''' the two copies, so callers must keep them consistent.
        ''' </summary>
        Private comuneField As String

        ''' <summary>
        ''' Stored as a String, so a postal code with leading zeros keeps them; a numeric type would
        ''' drop them.
        ''' </summary>
        Private cAPField As String

        Private provinciaField As String

        Private regioneField As String

        ''' <summary>
        ''' Starts at 1 instead of 0, so a document without gradiGiorno deserializes to 1 here; with
        ''' no Specified companion, 1 is also written when the caller never sets it.
        ''' </summary>
        Private gradiGiornoField As UInteger = 1

        ''' <summary>
        ''' Has no Specified companion, so it is always written as an xs:date; an unset value is the
        ''' Date default and appears as 0001-01-01.
        ''' </summary>
        Private dataSopralluogoField As Date

        ''' <summary>
        ''' A free-text String; it has no link to the typeSoftwareUtilizzato class, whose flags are
        ''' separate.
        ''' </summary>
        Private softwareUtilizzatoField As String

        ''' <summary>
        ''' A UInteger holds 0 to 4294967295 and keeps no leading zeros, so a certificate number
        ''' written as 007 reads back as 7.
        ''' </summary>
        Private numeroCertificatoSoftwareField As UInteger

        ''' <summary>
        ''' Both limit values are plain Decimals that are always written, as 0 when unset; nothing
        ''' here computes or checks them.
        ''' </summary>
        Private ephndLimField As Decimal

        ''' <summary>
        ''' The property name starts with a capital E, unlike its field, and the element name
        ''' follows the property.
        ''' </summary>
        Private ePglnrenRifStandardField As Decimal

        Private idCatastaleField As String

        ''' <summary>
        ''' A code held as a Byte, always written, as 0 when unset.
        ''' </summary>
        Private proprietaEdificioField As Byte

        ''' <summary>
        ''' A String, so Nothing omits the element while an empty string writes an empty element.
        ''' </summary>
        Private codiceEdificioScolasticoField As String

        ''' <summary>
        ''' Both typology codes are Bytes with no Specified companion, so they are always written,
        ''' each as 0 when unset.
        ''' </summary>
        Private tipologiaEdiliziaField As Byte

        Private tipologiaCostruttivaField As Byte

        ''' <remarks/>
        Public Property comune() As String
            Get
                Return Me.comuneField
            End Get
            Set(ByVal value As String)
                Me.comuneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property CAP() As String
            Get
                Return Me.cAPField
            End Get
            Set(ByVal value As String)
                Me.cAPField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property provincia() As String
            Get
                Return Me.provinciaField
            End Get
            Set(ByVal value As String)
                Me.provinciaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property regione() As String
            Get
                Return Me.regioneField
            End Get
            Set(ByVal value As String)
                Me.regioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property gradiGiorno() As UInteger
            Get
                Return Me.gradiGiornoField
            End Get
            Set(ByVal value As UInteger)
                Me.gradiGiornoField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute(DataType:="date")>
        Public Property dataSopralluogo() As Date
            Get
                Return Me.dataSopralluogoField
            End Get
            Set(ByVal value As Date)
                Me.dataSopralluogoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property softwareUtilizzato() As String
            Get
                Return Me.softwareUtilizzatoField
            End Get
            Set(ByVal value As String)
                Me.softwareUtilizzatoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property numeroCertificatoSoftware() As UInteger
            Get
                Return Me.numeroCertificatoSoftwareField
            End Get
            Set(ByVal value As UInteger)
                Me.numeroCertificatoSoftwareField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property ephndLim() As Decimal
            Get
                Return Me.ephndLimField
            End Get
            Set(ByVal value As Decimal)
                Me.ephndLimField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property EPglnrenRifStandard() As Decimal
            Get
                Return Me.ePglnrenRifStandardField
            End Get
            Set(ByVal value As Decimal)
                Me.ePglnrenRifStandardField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property idCatastale() As String
            Get
                Return Me.idCatastaleField
            End Get
            Set(ByVal value As String)
                Me.idCatastaleField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property proprietaEdificio() As Byte
            Get
                Return Me.proprietaEdificioField
            End Get
            Set(ByVal value As Byte)
                Me.proprietaEdificioField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property codiceEdificioScolastico() As String
            Get
                Return Me.codiceEdificioScolasticoField
            End Get
            Set(ByVal value As String)
                Me.codiceEdificioScolasticoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property tipologiaEdilizia() As Byte
            Get
                Return Me.tipologiaEdiliziaField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaEdiliziaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property tipologiaCostruttiva() As Byte
            Get
                Return Me.tipologiaCostruttivaField
            End Get
            Set(ByVal value As Byte)
                Me.tipologiaCostruttivaField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeSoftwareUtilizzato

        ''' <summary>
        ''' Starts True, so a new instance, or a document lacking the element, yields True; with no
        ''' Specified companion the value is always written.
        ''' </summary>
        Private requisitiRispondenzaRisultatiField As Boolean = True

        ''' <summary>
        ''' The explicit False equals the Boolean default, so this initialiser changes nothing; the
        ''' flag is always written, as false unless set.
        ''' </summary>
        Private calcoloSemplificatoField As Boolean = False

        ''' <remarks/>
        Public Property requisitiRispondenzaRisultati() As Boolean
            Get
                Return Me.requisitiRispondenzaRisultatiField
            End Get
            Set(ByVal value As Boolean)
                Me.requisitiRispondenzaRisultatiField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property calcoloSemplificato() As Boolean
            Get
                Return Me.calcoloSemplificatoField
            End Get
            Set(ByVal value As Boolean)
                Me.calcoloSemplificatoField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeSoggettoCertificatore

        ''' <summary>
        ''' A type code held as a Byte; nothing here makes nome and cognome or denominazione
        ''' required according to this code, and each String is omitted when Nothing.
        ''' </summary>
        Private tipoSoggettoCertificatoreField As Byte

        Private nomeField As String

        Private cognomeField As String

        Private denominazioneField As String

        Private indirizzoField As String

        ''' <summary>
        ''' email and telefono are plain Strings with no format check.
        ''' </summary>
        Private emailField As String

        Private telefonoField As String

        Private titoloField As String

        Private ordineIscrizioneField As String

        ''' <summary>
        ''' The explicit 0 equals the Byte default, so a new instance writes 0 for this element
        ''' until it is set.
        ''' </summary>
        Private dichiarazioneIndipendenzaField As Byte = 0

        ''' <summary>
        ''' Free text; Nothing omits the element.
        ''' </summary>
        Private informazioniAggiuntiveField As String

        ''' <remarks/>
        Public Property tipoSoggettoCertificatore() As Byte
            Get
                Return Me.tipoSoggettoCertificatoreField
            End Get
            Set(ByVal value As Byte)
                Me.tipoSoggettoCertificatoreField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property nome() As String
            Get
                Return Me.nomeField
            End Get
            Set(ByVal value As String)
                Me.nomeField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set(ByVal value As String)
                Me.cognomeField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property denominazione() As String
            Get
                Return Me.denominazioneField
            End Get
            Set(ByVal value As String)
                Me.denominazioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set(ByVal value As String)
                Me.indirizzoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set(ByVal value As String)
                Me.emailField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set(ByVal value As String)
                Me.telefonoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property titolo() As String
            Get
                Return Me.titoloField
            End Get
            Set(ByVal value As String)
                Me.titoloField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property ordineIscrizione() As String
            Get
                Return Me.ordineIscrizioneField
            End Get
            Set(ByVal value As String)
                Me.ordineIscrizioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property dichiarazioneIndipendenza() As Byte
            Get
                Return Me.dichiarazioneIndipendenzaField
            End Get
            Set(ByVal value As Byte)
                Me.dichiarazioneIndipendenzaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property informazioniAggiuntive() As String
            Get
                Return Me.informazioniAggiuntiveField
            End Get
            Set(ByVal value As String)
                Me.informazioniAggiuntiveField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typePrestazione

        ''' <summary>
        ''' A pair of Decimals reused as the prestazione of every plant category below; both are
        ''' always written, each as 0 when unset.
        ''' </summary>
        Private eprenField As Decimal

        Private epnrenField As Decimal

        ''' <remarks/>
        Public Property epren() As Decimal
            Get
                Return Me.eprenField
            End Get
            Set(ByVal value As Decimal)
                Me.eprenField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property epnren() As Decimal
            Get
                Return Me.epnrenField
            End Get
            Set(ByVal value As Decimal)
                Me.epnrenField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeImpianto

        ''' <summary>
        ''' One plant. tipoImpianto, annoInstallazione and potenzaNominale are value types without
        ''' Specified companions, so all three are always written, as 0 when unset.
        ''' </summary>
        Private tipoImpiantoField As Byte

        Private descrizioneImpiantoField As String

        ''' <summary>
        ''' A UInteger with no Specified flag, so an unknown year cannot be left out of the XML; it
        ''' is written as 0.
        ''' </summary>
        Private annoInstallazioneField As UInteger

        Private codiceCatastoRegionaleImpiantiTermiciField As String

        ''' <summary>
        ''' With the XmlArray and XmlArrayItem attributes this Byte array is written as a wrapper
        ''' with one vettore element per byte, for example two entries 1 and 3 give two vettore
        ''' elements, instead of a single base64 string.
        ''' </summary>
        Private vettoriEnergeticiUtilizzatiField() As Byte

        ''' <summary>
        ''' Always written; an unset power appears as 0.
        ''' </summary>
        Private potenzaNominaleField As Decimal

        ''' <remarks/>
        Public Property tipoImpianto() As Byte
            Get
                Return Me.tipoImpiantoField
            End Get
            Set(ByVal value As Byte)
                Me.tipoImpiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property descrizioneImpianto() As String
            Get
                Return Me.descrizioneImpiantoField
            End Get
            Set(ByVal value As String)
                Me.descrizioneImpiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property annoInstallazione() As UInteger
            Get
                Return Me.annoInstallazioneField
            End Get
            Set(ByVal value As UInteger)
                Me.annoInstallazioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property codiceCatastoRegionaleImpiantiTermici() As String
            Get
                Return Me.codiceCatastoRegionaleImpiantiTermiciField
            End Get
            Set(ByVal value As String)
                Me.codiceCatastoRegionaleImpiantiTermiciField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayAttribute(),
         System.Xml.Serialization.XmlArrayItemAttribute("vettore", IsNullable:=False)>
        Public Property vettoriEnergeticiUtilizzati() As Byte()
            Get
                Return Me.vettoriEnergeticiUtilizzatiField
            End Get
            Set(ByVal value As Byte())
                Me.vettoriEnergeticiUtilizzatiField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property potenzaNominale() As Decimal
            Get
                Return Me.potenzaNominaleField
            End Get
            Set(ByVal value As Decimal)
                Me.potenzaNominaleField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code")>
    Partial Public Class typeDatiImpianti

        ''' <summary>
        ''' Each category is a separate nested object, and any left as Nothing writes no element, so
        ''' a document can describe any subset of categories.
        ''' </summary>
        Private climatizzazioneInvernaleField As typeDatiImpiantiClimatizzazioneInvernale

        Private climatizzazioneEstivaField As typeDatiImpiantiClimatizzazioneEstiva

        Private produzioneACSField As typeDatiImpiantiProduzioneACS

        Private impiantiCombinatiField As typeDatiImpiantiImpiantiCombinati

        ''' <summary>
        ''' Unlike the other categories, where impianto elements repeat directly under the parent,
        ''' this array is wrapped: produzioneFontiRinnovabili contains one impianto child per
        ''' typeImpianto.
        ''' </summary>
        Private produzioneFontiRinnovabiliField() As typeImpianto

        Private ventilazioneMeccanicaField As typeDatiImpiantiVentilazioneMeccanica

        Private illuminazioneField As typeDatiImpiantiIlluminazione

        Private trasportoPersoneCoseField As typeDatiImpiantiTrasportoPersoneCose


        ''' <remarks/>
        Public Property climatizzazioneInvernale() As typeDatiImpiantiClimatizzazioneInvernale
            Get
                Return Me.climatizzazioneInvernaleField
            End Get
            Set(ByVal value As typeDatiImpiantiClimatizzazioneInvernale)
                Me.climatizzazioneInvernaleField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property climatizzazioneEstiva() As typeDatiImpiantiClimatizzazioneEstiva
            Get
                Return Me.climatizzazioneEstivaField
            End Get
            Set(ByVal value As typeDatiImpiantiClimatizzazioneEstiva)
                Me.climatizzazioneEstivaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property produzioneACS() As typeDatiImpiantiProduzioneACS
            Get
                Return Me.produzioneACSField
            End Get
            Set(ByVal value As typeDatiImpiantiProduzioneACS)
                Me.produzioneACSField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property impiantiCombinati() As typeDatiImpiantiImpiantiCombinati
            Get
                Return Me.impiantiCombinatiField
            End Get
            Set(ByVal value As typeDatiImpiantiImpiantiCombinati)
                Me.impiantiCombinatiField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlArrayItemAttribute("impianto", IsNullable:=False)>
        Public Property produzioneFontiRinnovabili() As typeImpianto()
            Get
                Return Me.produzioneFontiRinnovabiliField
            End Get
            Set(ByVal value As typeImpianto())
                Me.produzioneFontiRinnovabiliField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property ventilazioneMeccanica() As typeDatiImpiantiVentilazioneMeccanica
            Get
                Return Me.ventilazioneMeccanicaField
            End Get
            Set(ByVal value As typeDatiImpiantiVentilazioneMeccanica)
                Me.ventilazioneMeccanicaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property illuminazione() As typeDatiImpiantiIlluminazione
            Get
                Return Me.illuminazioneField
            End Get
            Set(ByVal value As typeDatiImpiantiIlluminazione)
                Me.illuminazioneField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property trasportoPersoneCose() As typeDatiImpiantiTrasportoPersoneCose
            Get
                Return Me.trasportoPersoneCoseField
            End Get
            Set(ByVal value As typeDatiImpiantiTrasportoPersoneCose)
                Me.trasportoPersoneCoseField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiClimatizzazioneInvernale

        ''' <summary>
        ''' Holds a mixed, ordered sequence: a typeImpianto entry is written as an impianto element
        ''' and a String entry as an impiantoSimulato element, and on reading the element name picks
        ''' the type. An entry of any other type makes serialization fail.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' Always written, with no Specified companion; a category without a known efficiency
        ''' therefore carries 0.
        ''' </summary>
        Private efficienzaField As Decimal

        ''' <summary>
        ''' Nothing omits the prestazione element for this category.
        ''' </summary>
        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto", GetType(typeImpianto)),
         System.Xml.Serialization.XmlElementAttribute("impiantoSimulato", GetType(String))>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                ' Stores the array reference; the order of its entries is the order of impianto
                ' and impiantoSimulato elements in the XML.
                Me.itemsField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiClimatizzazioneEstiva

        ''' <summary>
        ''' The XmlElement attribute on an array repeats impianto elements directly under this
        ''' element with no wrapper; unlike the winter and ACS classes, no impiantoSimulato entries
        ''' are possible here.
        ''' </summary>
        Private impiantoField() As typeImpianto

        ''' <summary>
        ''' Always written, as 0 if unset, because this class has no efficienzaSpecified flag.
        ''' </summary>
        Private efficienzaField As Decimal

        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto")>
        Public Property impianto() As typeImpianto()
            Get
                Return Me.impiantoField
            End Get
            Set(ByVal value As typeImpianto())
                Me.impiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiProduzioneACS

        ''' <summary>
        ''' Same mixed sequence as the winter class: typeImpianto entries become impianto elements
        ''' and String entries become impiantoSimulato elements, in array order.
        ''' </summary>
        Private itemsField() As Object

        ''' <summary>
        ''' No Specified companion here, so efficienza is always written for this category.
        ''' </summary>
        Private efficienzaField As Decimal

        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto", GetType(typeImpianto)),
         System.Xml.Serialization.XmlElementAttribute("impiantoSimulato", GetType(String))>
        Public Property Items() As Object()
            Get
                Return Me.itemsField
            End Get
            Set(ByVal value As Object())
                Me.itemsField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiImpiantiCombinati

        ''' <summary>
        ''' Plants repeat as impianto elements directly under this element; a Nothing or empty array
        ''' writes none.
        ''' </summary>
        Private impiantoField() As typeImpianto

        ''' <summary>
        ''' Written only when efficienzaSpecified is True, unlike the winter, summer and ACS
        ''' classes, where efficienza is always written.
        ''' </summary>
        Private efficienzaField As Decimal

        ''' <summary>
        ''' Starts False, so a value assigned to efficienza is dropped from the XML until this flag
        ''' is also set to True; reading sets it to True when the element is present.
        ''' </summary>
        Private efficienzaFieldSpecified As Boolean

        ''' <summary>
        ''' Nothing omits the prestazione element for this category.
        ''' </summary>
        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto")>
        Public Property impianto() As typeImpianto()
            Get
                Return Me.impiantoField
            End Get
            Set(ByVal value As typeImpianto())
                Me.impiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property efficienzaSpecified() As Boolean
            Get
                Return Me.efficienzaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.efficienzaFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiVentilazioneMeccanica

        ''' <summary>
        ''' Same shape as the combined-plant class: repeated impianto elements without a wrapper, an
        ''' optional efficienza and a prestazione.
        ''' </summary>
        Private impiantoField() As typeImpianto

        Private efficienzaField As Decimal

        ''' <summary>
        ''' Controls whether efficienza is written; after reading, False means the document had no
        ''' efficienza element, not that the efficiency is 0.
        ''' </summary>
        Private efficienzaFieldSpecified As Boolean

        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto")>
        Public Property impianto() As typeImpianto()
            Get
                Return Me.impiantoField
            End Get
            Set(ByVal value As typeImpianto())
                Me.impiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property efficienzaSpecified() As Boolean
            Get
                Return Me.efficienzaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.efficienzaFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class

    ''' <remarks/>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0"),
     System.SerializableAttribute(),
     System.Diagnostics.DebuggerStepThroughAttribute(),
     System.ComponentModel.DesignerCategoryAttribute("code"),
     System.Xml.Serialization.XmlTypeAttribute(AnonymousType:=True)>
    Partial Public Class typeDatiImpiantiIlluminazione

        ''' <summary>
        ''' Same shape as the ventilation class: impianto elements repeat directly under this
        ''' element, and efficienza is optional through its Specified flag.
        ''' </summary>
        Private impiantoField() As typeImpianto

        Private efficienzaField As Decimal

        ''' <summary>
        ''' Must be set to True together with efficienza for the value to be written; a value of 0
        ''' with the flag True is written as 0.
        ''' </summary>
        Private efficienzaFieldSpecified As Boolean

        ''' <summary>
        ''' Nothing omits the prestazione element for lighting.
        ''' </summary>
        Private prestazioneField As typePrestazione

        ''' <remarks/>
        <System.Xml.Serialization.XmlElementAttribute("impianto")>
        Public Property impianto() As typeImpianto()
            Get
                Return Me.impiantoField
            End Get
            Set(ByVal value As typeImpianto())
                Me.impiantoField = value
            End Set
        End Property

        ''' <remarks/>
        Public Property efficienza() As Decimal
            Get
                Return Me.efficienzaField
            End Get
            Set(ByVal value As Decimal)
                Me.efficienzaField = value
            End Set
        End Property

        ''' <remarks/>
        <System.Xml.Serialization.XmlIgnoreAttribute()>
        Public Property efficienzaSpecified() As Boolean
            Get
                Return Me.efficienzaFieldSpecified
            End Get
            Set(ByVal value As Boolean)
                Me.efficienzaFieldSpecified = value
            End Set
        End Property

        ''' <remarks/>
        Public Property prestazione() As typePrestazione
            Get
                Return Me.prestazioneField
            End Get
            Set(ByVal value As typePrestazione)
                Me.prestazioneField = value
            End Set
        End Property
    End Class


End Namespace
