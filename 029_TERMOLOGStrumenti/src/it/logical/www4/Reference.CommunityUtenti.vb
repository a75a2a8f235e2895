' Defines records and call-result carriers exchanged with a SOAP web service via
' System.Xml.Serialization and System.Web.Services. Notifica, cl_utente, ElementoCommunity,
' ElementoCommunityLite, Gruppo and Utente are field-and-property records. XmlSerializer maps each
' public property to an element named exactly like it, in the XmlTypeAttribute namespace, so
' names, letter case and types are the wire contract. Each CompletedEventArgs class carries one
' asynchronous call's outcome in a results array: slot 0 is the return value and later slots are
' extra outputs, read through typed properties that first rethrow any error or cancellation. No
' type shares state with another, and no setter validates what it stores.
Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace it.logical.www4

    ''' <summary>
    ''' Record read and written by XmlSerializer. XmlTypeAttribute sets only the namespace, so the
    ''' schema type name is the class name itself, and elements arriving in another namespace are
    ''' skipped, leaving the matching properties at their defaults. SerializableAttribute lets
    ''' runtime formatters copy the private fields directly. DebuggerStepThroughAttribute makes the
    ''' debugger step over these accessors.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class Notifica

        ''' <summary>
        ''' String backing fields stay Nothing until assigned. XmlSerializer leaves a Nothing string
        ''' out of the output entirely rather than writing an empty element, so the receiver sees
        ''' the element as absent.
        ''' </summary>
        Private cosaField As String

        ''' <summary>
        ''' Integer is a value type, so it is always written. An instance never assigned goes out as
        ''' 0. A missing element on input also leaves 0, which can't be told apart from a real 0.
        ''' </summary>
        Private idEventoField As Integer

        Private areaTematicaField As String

        Private titoloField As String

        Private sottoTitoloField As String

        Private uRLImmagineField As String

        Private uRLPaginaField As String

        ''' <summary>
        ''' An unassigned Date holds Date.MinValue and is still serialized as an xs:dateTime, so an
        ''' absent start shows up as that minimum value rather than as nothing.
        ''' </summary>
        Private inizioField As Date

        ''' <summary>
        ''' Kept independently of inizioField. Nothing here requires Fine to be later than Inizio,
        ''' so code that computes a span must handle a negative or zero result.
        ''' </summary>
        Private fineField As Date

        Private cittaField As String

        Private indirizzoField As String

        Private provinciaField As String

        Private relatoriField As String

        Private youTubeField As String

        ''' <summary>
        ''' A missing element leaves this False. An unsubscribed state and a field the service never
        ''' sent look the same.
        ''' </summary>
        Private iscrittoField As Boolean

        ''' <summary>
        ''' The element on the wire is named exactly "Cosa". Renaming this property silently stops
        ''' the value from being read or written unless an XmlElementAttribute keeps the old name,
        ''' as Gruppo1 does further down.
        ''' </summary>
        Public Property Cosa() As String
            Get
                Return Me.cosaField
            End Get
            Set
                Me.cosaField = value
            End Set
        End Property

        ''' <summary>
        ''' Lower-case "idEvento" is the exact element name. XML names are case-sensitive, so
        ''' changing it to "IdEvento" would leave the value at 0 on every read.
        ''' </summary>
        Public Property idEvento() As Integer
            Get
                Return Me.idEventoField
            End Get
            Set
                Me.idEventoField = value
            End Set
        End Property

        Public Property AreaTematica() As String
            Get
                Return Me.areaTematicaField
            End Get
            Set
                Me.areaTematicaField = value
            End Set
        End Property

        Public Property Titolo() As String
            Get
                Return Me.titoloField
            End Get
            Set
                Me.titoloField = value
            End Set
        End Property

        Public Property SottoTitolo() As String
            Get
                Return Me.sottoTitoloField
            End Get
            Set
                Me.sottoTitoloField = value
            End Set
        End Property

        Public Property URLImmagine() As String
            Get
                Return Me.uRLImmagineField
            End Get
            Set
                Me.uRLImmagineField = value
            End Set
        End Property

        Public Property URLPagina() As String
            Get
                Return Me.uRLPaginaField
            End Get
            Set
                Me.uRLPaginaField = value
            End Set
        End Property

        ''' <summary>
        ''' The Kind of the assigned Date decides how it is written. Local values carry a time-zone
        ''' offset, Utc values a Z suffix, and Unspecified values neither, so the receiver may read
        ''' the same instant differently.
        ''' </summary>
        Public Property Inizio() As Date
            Get
                Return Me.inizioField
            End Get
            Set
                Me.inizioField = value
            End Set
        End Property

        ''' <summary>
        ''' Same serialization rules as Inizio; the two properties are set and read separately, and
        ''' assigning one never adjusts the other.
        ''' </summary>
        Public Property Fine() As Date
            Get
                Return Me.fineField
            End Get
            Set
                Me.fineField = value
            End Set
        End Property

        Public Property Citta() As String
            Get
                Return Me.cittaField
            End Get
            Set
                Me.cittaField = value
            End Set
        End Property

        Public Property Indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
            End Set
        End Property

        Public Property Provincia() As String
            Get
                Return Me.provinciaField
            End Get
            Set
                Me.provinciaField = value
            End Set
        End Property

        Public Property Relatori() As String
            Get
                Return Me.relatoriField
            End Get
            Set
                Me.relatoriField = value
            End Set
        End Property

        Public Property YouTube() As String
            Get
                Return Me.youTubeField
            End Get
            Set
                Me.youTubeField = value
            End Set
        End Property

        ''' <summary>
        ''' Plain Boolean flag with no link to the dates or identifiers above; setting it changes
        ''' only this record's copy.
        ''' </summary>
        Public Property Iscritto() As Boolean
            Get
                Return Me.iscrittoField
            End Get
            Set
                Me.iscrittoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Account-style record whose schema type name is "cl_utente", taken from the class name. It is
    ''' a separate type from Utente further down, and nothing converts between the two. Values must
    ''' be copied property by property.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class cl_utente

        ''' <summary>
        ''' Integer identifiers default to 0. A record built locally and never assigned sends 0 for
        ''' both idUtente and codiceCliente.
        ''' </summary>
        Private idUtenteField As Integer

        Private codiceClienteField As Integer

        ''' <summary>
        ''' False both when never set and when the element is missing on input.
        ''' </summary>
        Private nonewsletterField As Boolean

        ''' <summary>
        ''' The XML element is "userName", with this exact casing. Like the other strings, a Nothing
        ''' value is omitted from the serialized output.
        ''' </summary>
        Private userNameField As String

        ''' <summary>
        ''' Boolean flag stored as-is. Setting it changes only this object and the value sent with
        ''' it.
        ''' </summary>
        Private eliminatoField As Boolean

        Private passWordField As String

        Private emailField As String

        Private nomeField As String

        Private cognomeField As String

        Private indirizzoField As String

        Private cittaField As String

        ''' <summary>
        ''' Held as a String, so any leading zeros in the value survive serialization, which an
        ''' Integer field would drop.
        ''' </summary>
        Private cAPField As String

        Private provinciaField As String

        Private telefonoField As String

        Private faxField As String

        ''' <summary>
        ''' Boolean with default False. An instance created locally reports False until set
        ''' explicitly.
        ''' </summary>
        Private accAttivatoField As Boolean

        ''' <summary>
        ''' The trailing 2 is part of both the field and the element name "TipoCliente2". Dropping
        ''' it would change what the serializer looks for.
        ''' </summary>
        Private tipoCliente2Field As String

        Private professioneField As String

        Private provieneField As String

        Private ragioneSocialeField As String

        Private codiceFiscaleField As String

        Private partitaIvaField As String

        ''' <summary>
        ''' Element name "idUtente" starts lower-case while most properties here start upper-case.
        ''' Each casing must match the service exactly.
        ''' </summary>
        Public Property idUtente() As Integer
            Get
                Return Me.idUtenteField
            End Get
            Set
                Me.idUtenteField = value
            End Set
        End Property

        Public Property codiceCliente() As Integer
            Get
                Return Me.codiceClienteField
            End Get
            Set
                Me.codiceClienteField = value
            End Set
        End Property

        ''' <summary>
        ''' All lower-case "nonewsletter" is the exact element name; the mixed casing across this
        ''' class is part of the contract, not style.
        ''' </summary>
        Public Property nonewsletter() As Boolean
            Get
                Return Me.nonewsletterField
            End Get
            Set
                Me.nonewsletterField = value
            End Set
        End Property

        ''' <summary>
        ''' Like every accessor here, Get returns the stored reference and Set replaces it, with no
        ''' trimming, length limit or null check.
        ''' </summary>
        Public Property userName() As String
            Get
                Return Me.userNameField
            End Get
            Set
                Me.userNameField = value
            End Set
        End Property

        Public Property Eliminato() As Boolean
            Get
                Return Me.eliminatoField
            End Get
            Set
                Me.eliminatoField = value
            End Set
        End Property

        Public Property passWord() As String
            Get
                Return Me.passWordField
            End Get
            Set
                Me.passWordField = value
            End Set
        End Property

        Public Property email() As String
            Get
                Return Me.emailField
            End Get
            Set
                Me.emailField = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property

        Public Property Cognome() As String
            Get
                Return Me.cognomeField
            End Get
            Set
                Me.cognomeField = value
            End Set
        End Property

        Public Property Indirizzo() As String
            Get
                Return Me.indirizzoField
            End Get
            Set
                Me.indirizzoField = value
            End Set
        End Property

        Public Property Citta() As String
            Get
                Return Me.cittaField
            End Get
            Set
                Me.cittaField = value
            End Set
        End Property

        ''' <summary>
        ''' Element name is "CAP" in capitals while the field is cAPField. Only the property name
        ''' matters to XmlSerializer, so renaming the field alone is harmless.
        ''' </summary>
        Public Property CAP() As String
            Get
                Return Me.cAPField
            End Get
            Set
                Me.cAPField = value
            End Set
        End Property

        Public Property Provincia() As String
            Get
                Return Me.provinciaField
            End Get
            Set
                Me.provinciaField = value
            End Set
        End Property

        Public Property Telefono() As String
            Get
                Return Me.telefonoField
            End Get
            Set
                Me.telefonoField = value
            End Set
        End Property

        Public Property Fax() As String
            Get
                Return Me.faxField
            End Get
            Set
                Me.faxField = value
            End Set
        End Property

        Public Property AccAttivato() As Boolean
            Get
                Return Me.accAttivatoField
            End Get
            Set
                Me.accAttivatoField = value
            End Set
        End Property

        Public Property TipoCliente2() As String
            Get
                Return Me.tipoCliente2Field
            End Get
            Set
                Me.tipoCliente2Field = value
            End Set
        End Property

        Public Property professione() As String
            Get
                Return Me.professioneField
            End Get
            Set
                Me.professioneField = value
            End Set
        End Property

        Public Property proviene() As String
            Get
                Return Me.provieneField
            End Get
            Set
                Me.provieneField = value
            End Set
        End Property

        Public Property RagioneSociale() As String
            Get
                Return Me.ragioneSocialeField
            End Get
            Set
                Me.ragioneSocialeField = value
            End Set
        End Property

        Public Property CodiceFiscale() As String
            Get
                Return Me.codiceFiscaleField
            End Get
            Set
                Me.codiceFiscaleField = value
            End Set
        End Property

        ''' <summary>
        ''' Last property of the record; stored and serialized like the other strings, with Nothing
        ''' omitted from the output.
        ''' </summary>
        Public Property PartitaIva() As String
            Get
                Return Me.partitaIvaField
            End Get
            Set
                Me.partitaIvaField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The fuller record of the pair formed with ElementoCommunityLite. Both have Id/id,
    ''' DataCreazione, DataModifica, GUID, Attivo and Tipo, but they share no base class. Converting
    ''' one into the other means copying those six values by hand.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class ElementoCommunity

        ''' <summary>
        ''' Identifier with default 0. It is serialized as element "Id", while ElementoCommunityLite
        ''' uses "id".
        ''' </summary>
        Private idField As Integer

        ''' <summary>
        ''' Both timestamps default to Date.MinValue when unset. No check keeps DataModifica at or
        ''' after DataCreazione.
        ''' </summary>
        Private dataCreazioneField As Date

        Private dataModificaField As Date

        ''' <summary>
        ''' Boolean flag, False by default and when absent from incoming XML.
        ''' </summary>
        Private attivoField As Boolean

        Private nomeField As String

        Private elementoField As String

        ''' <summary>
        ''' Boolean here, while Gruppo's autoreField is an Integer. Fields of the same name across
        ''' these classes are not interchangeable.
        ''' </summary>
        Private autoreField As Boolean

        ''' <summary>
        ''' Integer author identifier kept next to the Boolean Autore flag. The two are set
        ''' independently and never reconciled.
        ''' </summary>
        Private idAutoreField As Integer

        Private nickAutoreField As String

        Private distribuzioneField As String

        Private pacchettoField As String

        Private tipoField As String

        Private firmaDigitaleField As String

        ''' <summary>
        ''' Held as a String, not System.Guid, so any text is accepted. Comparing two values
        ''' compares text, where different letter case or braces make otherwise equal identifiers
        ''' unequal.
        ''' </summary>
        Private gUIDField As String

        Private moduloField As String

        ''' <summary>
        ''' Integer, so an unset icon goes out as 0 like every other unassigned number here.
        ''' </summary>
        Private iconaField As Integer

        Private descrizioneField As String

        ''' <summary>
        ''' Like and unlike counts are separate Integers. Setters accept any value, negatives
        ''' included, and nothing keeps them consistent with each other.
        ''' </summary>
        Private nLikeField As Integer

        Private nUnLikeField As Integer

        Private immagineField As String

        Private chiaviField As String

        ''' <summary>
        ''' Download counter with the same rules: 0 by default, any Integer accepted.
        ''' </summary>
        Private numDownLoadField As Integer

        Private percorsoField As String

        ''' <summary>
        ''' Upper-case "Id" is the element name here and in Gruppo and Utente. Code that maps
        ''' records by name must not assume the lower-case form used by ElementoCommunityLite.
        ''' </summary>
        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property DataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property

        Public Property DataModifica() As Date
            Get
                Return Me.dataModificaField
            End Get
            Set
                Me.dataModificaField = value
            End Set
        End Property

        Public Property Attivo() As Boolean
            Get
                Return Me.attivoField
            End Get
            Set
                Me.attivoField = value
            End Set
        End Property

        Public Property Nome() As String
            Get
                Return Me.nomeField
            End Get
            Set
                Me.nomeField = value
            End Set
        End Property

        Public Property Elemento() As String
            Get
                Return Me.elementoField
            End Get
            Set
                Me.elementoField = value
            End Set
        End Property

        Public Property Autore() As Boolean
            Get
                Return Me.autoreField
            End Get
            Set
                Me.autoreField = value
            End Set
        End Property

        Public Property idAutore() As Integer
            Get
                Return Me.idAutoreField
            End Get
            Set
                Me.idAutoreField = value
            End Set
        End Property

        Public Property NickAutore() As String
            Get
                Return Me.nickAutoreField
            End Get
            Set
                Me.nickAutoreField = value
            End Set
        End Property

        Public Property Distribuzione() As String
            Get
                Return Me.distribuzioneField
            End Get
            Set
                Me.distribuzioneField = value
            End Set
        End Property

        Public Property Pacchetto() As String
            Get
                Return Me.pacchettoField
            End Get
            Set
                Me.pacchettoField = value
            End Set
        End Property

        Public Property Tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property

        Public Property FirmaDigitale() As String
            Get
                Return Me.firmaDigitaleField
            End Get
            Set
                Me.firmaDigitaleField = value
            End Set
        End Property

        ''' <summary>
        ''' Element "GUID" in capitals, matching the property name exactly; the field casing
        ''' gUIDField does not affect the XML.
        ''' </summary>
        Public Property GUID() As String
            Get
                Return Me.gUIDField
            End Get
            Set
                Me.gUIDField = value
            End Set
        End Property

        Public Property Modulo() As String
            Get
                Return Me.moduloField
            End Get
            Set
                Me.moduloField = value
            End Set
        End Property

        Public Property Icona() As Integer
            Get
                Return Me.iconaField
            End Get
            Set
                Me.iconaField = value
            End Set
        End Property

        Public Property Descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        ''' <summary>
        ''' The lower-case n prefix is part of the element name "nLike". Capitalising it would stop
        ''' the value from being matched.
        ''' </summary>
        Public Property nLike() As Integer
            Get
                Return Me.nLikeField
            End Get
            Set
                Me.nLikeField = value
            End Set
        End Property

        Public Property nUnLike() As Integer
            Get
                Return Me.nUnLikeField
            End Get
            Set
                Me.nUnLikeField = value
            End Set
        End Property

        Public Property Immagine() As String
            Get
                Return Me.immagineField
            End Get
            Set
                Me.immagineField = value
            End Set
        End Property

        Public Property Chiavi() As String
            Get
                Return Me.chiaviField
            End Get
            Set
                Me.chiaviField = value
            End Set
        End Property

        ''' <summary>
        ''' Element "numDownLoad" with its internal capital L; the spelling must stay exactly as it
        ''' is.
        ''' </summary>
        Public Property numDownLoad() As Integer
            Get
                Return Me.numDownLoadField
            End Get
            Set
                Me.numDownLoadField = value
            End Set
        End Property

        Public Property Percorso() As String
            Get
                Return Me.percorsoField
            End Get
            Set
                Me.percorsoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reduced record with six of ElementoCommunity's values. It has no reference to a full record,
    ''' so changes to one are not reflected in the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class ElementoCommunityLite

        ''' <summary>
        ''' Same meaning of default 0 as elsewhere: an unset id is sent as 0.
        ''' </summary>
        Private idField As Integer

        Private dataCreazioneField As Date

        Private dataModificaField As Date

        Private gUIDField As String

        Private attivoField As Boolean

        Private tipoField As String

        ''' <summary>
        ''' Lower-case "id" element, unlike "Id" on ElementoCommunity and Gruppo. Aligning the
        ''' casing would silently leave this value at 0 when reading the service's XML.
        ''' </summary>
        Public Property id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property DataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property

        Public Property DataModifica() As Date
            Get
                Return Me.dataModificaField
            End Get
            Set
                Me.dataModificaField = value
            End Set
        End Property

        Public Property GUID() As String
            Get
                Return Me.gUIDField
            End Get
            Set
                Me.gUIDField = value
            End Set
        End Property

        Public Property Attivo() As Boolean
            Get
                Return Me.attivoField
            End Get
            Set
                Me.attivoField = value
            End Set
        End Property

        ''' <summary>
        ''' Tipo is a free String, so any value the service sends is kept without checking against a
        ''' fixed set.
        ''' </summary>
        Public Property Tipo() As String
            Get
                Return Me.tipoField
            End Get
            Set
                Me.tipoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Group record serialized under the schema type name "Gruppo". Its Gruppo1 property is renamed
    ''' on the wire by an XmlElementAttribute.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class Gruppo

        Private idField As Integer

        ''' <summary>
        ''' Backs the property exposed as Gruppo1 but serialized as element "Gruppo".
        ''' </summary>
        Private gruppo1Field As String

        Private dataCreazioneField As Date

        Private dataModificaField As Date

        Private attivoField As Boolean

        ''' <summary>
        ''' Integer here, unlike ElementoCommunity's Boolean autoreField. Code reading authorship
        ''' must use the right type per record.
        ''' </summary>
        Private autoreField As Integer

        Private gUIDField As String

        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        ''' <summary>
        ''' XmlElementAttribute keeps the XML element name "Gruppo" while the property is named
        ''' Gruppo1. Removing the attribute would switch the element to "Gruppo1", and incoming
        ''' values would no longer be matched.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Gruppo")>  _
        Public Property Gruppo1() As String
            Get
                Return Me.gruppo1Field
            End Get
            Set
                Me.gruppo1Field = value
            End Set
        End Property

        Public Property DataCreazione() As Date
            Get
                Return Me.dataCreazioneField
            End Get
            Set
                Me.dataCreazioneField = value
            End Set
        End Property

        Public Property DataModifica() As Date
            Get
                Return Me.dataModificaField
            End Get
            Set
                Me.dataModificaField = value
            End Set
        End Property

        Public Property Attivo() As Boolean
            Get
                Return Me.attivoField
            End Get
            Set
                Me.attivoField = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored Integer as-is; 0 when the service omitted it or it was never set.
        ''' </summary>
        Public Property Autore() As Integer
            Get
                Return Me.autoreField
            End Get
            Set
                Me.autoreField = value
            End Set
        End Property

        Public Property GUID() As String
            Get
                Return Me.gUIDField
            End Get
            Set
                Me.gUIDField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Compact user record with its own identifiers (Id and idTabellaRegistrati). It is unrelated
    ''' to cl_utente in code, so neither can stand in for the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://ws.vendor.example/WsCloud/")>  _
    Public Class Utente

        Private idField As Integer

        ''' <summary>
        ''' Second Integer identifier, defaulting to 0 like Id. The two are stored separately and
        ''' never checked against each other.
        ''' </summary>
        Private idTabellaRegistratiField As Integer

        Private nickNameField As String

        Private descrizioneField As String

        Private immagineField As String

        Public Property Id() As Integer
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
            End Set
        End Property

        Public Property idTabellaRegistrati() As Integer
            Get
                Return Me.idTabellaRegistratiField
            End Get
            Set
                Me.idTabellaRegistratiField = value
            End Set
        End Property

        Public Property NickName() As String
            Get
                Return Me.nickNameField
            End Get
            Set
                Me.nickNameField = value
            End Set
        End Property

        Public Property Descrizione() As String
            Get
                Return Me.descrizioneField
            End Get
            Set
                Me.descrizioneField = value
            End Set
        End Property

        Public Property Immagine() As String
            Get
                Return Me.immagineField
            End Get
            Set
                Me.immagineField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Completion arguments for an asynchronous call returning an array of Messaggio. Error,
    ''' Cancelled and UserState come from the AsyncCompletedEventArgs base. The typed result is read
    ''' lazily from the stored array.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Messaggi_GetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Outputs of the call in order. Getters index into it only after
        ''' RaiseExceptionIfNecessary, so when Error or Cancelled is set, the array is never
        ''' touched.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments; handlers receive them
        ''' ready-made and can't replace results.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base stores exception, cancelled and userState. They later back Error, Cancelled
            ' and UserState and drive RaiseExceptionIfNecessary.
            MyBase.New(exception, cancelled, userState)
            ' Stores the array reference itself, not a copy, so later changes to that array show
            ' through Result.
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Messaggio()
            Get
                ' Throws TargetInvocationException wrapping Error when the call failed, or
                ' InvalidOperationException when it was cancelled. Only a successful call reaches
                ' the cast.
                Me.RaiseExceptionIfNecessary
                ' Reference cast from Object: Nothing stays Nothing, and any other type in slot 0
                ' raises InvalidCastException.
                Return CType(Me.results(0),Messaggio())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single-output variant whose slot 0 is read back as a String.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Messaggi_SetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                ' A Nothing slot yields a Nothing string, not an empty one, so callers comparing
                ' to "" must also test for Nothing.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single-output variant whose result is a Boolean.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Messaggi_DeleteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                ' Uses VB conversion from Object. Nothing becomes False instead of throwing, and a
                ' slot holding the string "True" also converts.
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Variant whose slot 0 holds a Utente record.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Utente_GetNickCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Utente
            Get
                Me.RaiseExceptionIfNecessary
                ' Returns the same Utente instance on every read, so edits made through one read
                ' of Result are visible on the next.
                Return CType(Me.results(0),Utente)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same layout as Utente_GetCompletedEventArgs' sibling above: one Utente in slot 0, guarded by
    ''' the same error check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Utente_GetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Utente
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Utente)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single String output in slot 0, read only after the error and cancellation check.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Utente_SetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same single-String layout; slot 0 is the only value read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Utente_CredenzialiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same single-String layout. Reading Result on a failed call throws rather than returning
    ''' Nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_NuovoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same single-String layout as Gruppi_NuovoCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_ModificaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same single-String layout. Note the singular Gruppo_ prefix, which differs from the Gruppi_
    ''' classes around it.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppo_EliminaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two-output variant. Slot 0 is a String return value and slot 1 a String array, so the
    ''' results array needs at least two elements.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_GetElencoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        ''' <summary>
        ''' Calls RaiseExceptionIfNecessary on its own, so reading Gruppi without reading Result
        ''' first still rethrows a failure. For results = {"x", {"a", "b"}}, Result gives "x" and
        ''' Gruppi a two-element array.
        ''' </summary>
        Public ReadOnly Property Gruppi() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two-output variant like Gruppi_GetElencoCompletedEventArgs, except that slot 1 holds Gruppo
    ''' records rather than strings.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_GetElencoACuiSonoIscrittoCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        ''' <summary>
        ''' Cast to Gruppo(). A String() in slot 1 would raise InvalidCastException here, because
        ''' the cast is by reference type.
        ''' </summary>
        Public ReadOnly Property Gruppi() As Gruppo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Gruppo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same two-slot layout as the previous class: a String in slot 0 and a Gruppo array in slot 1.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_GetElencoCreatiDaMeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property Gruppi() As Gruppo()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Gruppo())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Two slots again, but slot 1 is a String array, matching Gruppi_GetElencoCompletedEventArgs
    ''' rather than the Gruppo() variants.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_GetElencoGUIDCreatiDaMeCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        Public ReadOnly Property Gruppi() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String())
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Four-output variant; the results array must hold at least four elements. For results = {"s",
    ''' {"a", "b"}, {"r", "w"}, True}, Result is "s", Partecipanti and Abilitazioni each have two
    ''' entries, and sonoAutore is True.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_GetElencoPartecipantiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        ''' <summary>
        ''' Slot 1; returned as the stored array reference, with no copy.
        ''' </summary>
        Public ReadOnly Property Partecipanti() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String())
            End Get
        End Property

        ''' <summary>
        ''' Slot 2. Nothing here checks that this array has the same length as Partecipanti, so
        ''' pairing entries by index needs a length check first.
        ''' </summary>
        Public ReadOnly Property Abilitazioni() As String()
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String())
            End Get
        End Property

        ''' <summary>
        ''' Slot 3 via VB conversion from Object; a Nothing slot reads as False instead of throwing.
        ''' </summary>
        Public ReadOnly Property sonoAutore() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Boolean)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_SetPartecipanteOnOffCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Four-output variant with a String return value and three Integer counts in slots 1 to 3. For
    ''' results = {"s", 5, 12, 3}, partecipanti is 5, oggetti 12 and oggettiMiei 3.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_StatCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property

        ''' <summary>
        ''' VB conversion from Object: Nothing gives 0, and a numeric string such as "5" also
        ''' converts. Text that isn't numeric throws InvalidCastException.
        ''' </summary>
        Public ReadOnly Property partecipanti() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),Integer)
            End Get
        End Property

        Public ReadOnly Property oggetti() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),Integer)
            End Get
        End Property

        ''' <summary>
        ''' Slot 3 under the same conversion rules. Nothing keeps it at or below oggetti.
        ''' </summary>
        Public ReadOnly Property oggettiMiei() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single-String layout; only slot 0 is read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppi_NuoviPartecipantiCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single-String layout, with the same guard before reading slot 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppo_Elimina_PartecipanteCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same single-String layout as Gruppo_Elimina_PartecipanteCompletedEventArgs; the two classes
    ''' are independent types and can't be cast to each other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Gruppo_Elimina_PartecipanteNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Single Integer output. A Nothing slot reads as 0 through VB conversion, indistinguishable
    ''' from a real 0.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Elementi_SincronizzaNewCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Same Integer layout as Elementi_SincronizzaNewCompletedEventArgs. The two event argument
    ''' types are distinct, so a handler written for one can't receive the other.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.4084.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class Elementi_SincronizzaCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As Integer
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Integer)
            End Get
        End Property
    End Class

End Namespace
