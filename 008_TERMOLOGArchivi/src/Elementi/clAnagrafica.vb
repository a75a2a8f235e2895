' Holds one address-book record for a person or a firm: names, tax codes, home and office
' addresses, register enrolments and contacts. It moves that record between a SQL Server Compact
' row, a hand-written XML element, and the attribute-mapped XML shape used for serialization.
' Loading from the database goes through RecuperaDatiFromRow, which the RetrieveFrom methods feed
' with a row fetched through DAAnagrafica; municipality IDs are turned into ComuneSlim objects
' cached in two per-instance dictionaries. Saving goes through WriteOnDBSqlce, which fills the
' parameters of a DAAnagrafica command and then inserts when ID is 0 or updates otherwise.
' Importing from another archive and downloading from the cloud both look the GUID up in the local
' archive first, then overwrite, duplicate or stop according to the user's answer.
Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports System.Windows.Forms
Imports System.Xml
Imports System.Xml.Serialization
Imports RensaTra
Imports RensaTra.Serializzatore
Imports TERMOLOG.Archivi.ArchivioGenerale
Imports TERMOLOG.Strumenti
Imports TERMOLOG.Strumenti.Programma
Imports TERMOLOG.Strumenti.ControlliStringhe
Imports TERMOLOG.Strumenti.clDateFunctions
Namespace Elementi
''' <summary>
''' The XmlRoot name and the short attribute and element names (a*, c*, s*, l*) set the XML shape
''' the serializer produces for this class, so renaming any of them changes that shape; the
''' hand-written WriteXml/ReadXml pair uses its own long element names instead.
''' </summary>
<Serializable(), XmlRoot("Appartamento")>
Public Class clAnagrafica
    Inherits ElementoBase
    Implements ICloneable

    ''' <summary>
    ''' Top-level folder names used as the first segment of Percorso: ComponiPercorso picks one from
    ''' the studio and firm flags, and ReadXml falls back to the firm or person one.
    ''' PERCORSO_IMPRESA is also used as the column name and the XML element name for the Impresa
    ''' flag.
    ''' </summary>
    Public Const PERCORSO_STUDIO = "Dati Studio"
    Public Const PERCORSO_IMPRESA = "Impresa"
    Public Const PERCORSO_PERSONA = "Persona"

    <XmlAttribute("a1")> Public Property Nome As String
    <XmlAttribute("a2")> Public Property Cognome As String
    <XmlAttribute("a3")> Public Property titolo As String

    ''' <summary>
    ''' -1 means no title; WriteOnDBSqlce then stores Nothing, and on load titolo is filled with the
    ''' abbreviation DAAnagrafica.GetAppellativoAbbr returns for this ID.
    ''' </summary>
    <XmlAttribute("a4")> Public Property IDtitolo As Integer

    <XmlAttribute("a5")> Public Property cf As String
    <XmlAttribute("a6")> Public Property piva As String

    <XmlAttribute("a7")> Public Property citta_nascita As String

    ''' <summary>
    ''' Starts as today's date in the constructor and is always written to the database, even when
    ''' no birth date was ever entered.
    ''' </summary>
    <XmlAttribute("a8")> Public Property data_nascita As DateTime

    ''' <summary>
    ''' When its ID is 0 or below, WriteOnDBSqlce stores no municipality ID and saves citta_nascita
    ''' as free text in ComuneEstero_nascita instead.
    ''' </summary>
    <XmlElement("a9")> Public Property Comune_Nascita As ComuneSlim

    ''' <summary>
    ''' -1 means none and is written to the database as Nothing.
    ''' </summary>
    <XmlAttribute("a10")> Public Property TitoloStudio As Integer
    <XmlAttribute("a11")> Public Property Sito As String
    <XmlAttribute("a12")> Public Property email As String
    <XmlAttribute("a13")> Public Property skype As String
    ''' <summary>
    ''' Marks the record that holds the studio's own data. ImportaDaSqlce clears the flag on all
    ''' other records before saving one that has it set, and RetrieveFromDbSqlce with DatiStudio =
    ''' True loads that record whatever ID is passed.
    ''' </summary>
    <XmlAttribute("a14")> Public Property DatiStudio As Boolean
    ''' <summary>
    ''' WriteOnDBSqlce always writes "Anag_" + GUID to the Codice column, so the value held here
    ''' does not reach the database.
    ''' </summary>
    <XmlAttribute("a15")> Public Property Codice As String
    <XmlAttribute("a16")> Public Property Protetto As Boolean
    <XmlAttribute("a17")> Public Property Obsoleto As Boolean

    ''' <summary>
    ''' WriteXml emits it only when True, and ReadXml sets it to False when the element is absent.
    ''' </summary>
    <XmlAttribute("a18")> Public Property Sync As Boolean

    ''' <summary>
    ''' Stored as its integer value in both the database and XML.
    ''' </summary>
    <XmlAttribute("a19")> Public Property Soggetto As E_TIPO_SOGGETTO

    <XmlAttribute("a20")> Public Property Ruolo As Integer
    <XmlAttribute("a21")> Public Property DatiUguali As Boolean

    ''' <summary>
    ''' Members after TECNICO_ABILITATO take the next implicit values, 2 and 3.
    ''' </summary>
    Enum E_TIPO_CERTIFICATORE
        NON_ASSEGNATO = 0
        TECNICO_ABILITATO = 1
        ORGANISMO_SOCIETÀ
        ENTE_ORGANISMO_PUBBLICO
    End Enum

    ''' <summary>
    ''' Generico through Produttore get 0 to 8 implicitly. Each alias shares its target's number, so
    ''' Committente is 1 like Proprietario, and NON_DEFINITO is set to 9, the value right after
    ''' Produttore.
    ''' </summary>
    Enum E_TIPO_SOGGETTO
        Generico
        Proprietario
        Certificatore
        Progettista
        DirettoreLavori
        Impresa
        Amministratore
        Responsabile
        Produttore
        ' the names the plant program suggests its subjects by
        Committente = Proprietario
        DirettoreLavoriImpianto = DirettoreLavori
        Architetto = Progettista
        ' named by 021's general-data panel (the certifier lookup suggests no kind of subject)
        NON_DEFINITO = 9
    End Enum

    ''' <summary>
    ''' -1 means no value. It is loaded only from full-format rows, reset to -1 by ReadXml, and
    ''' written as Nothing when -1.
    ''' </summary>
    Private pIDAccess As Integer
    ''' <summary>
    ''' When True, ReadXml loads Immagine from the file path found in the logo element.
    ''' Cloud_DownloadElementoSqlCE turns it off, so a path carried in downloaded XML is never
    ''' opened.
    ''' </summary>
    Private pCaricaLogoDaFile As Boolean = True
    <XmlAttribute("c1")> Public Property indirizzo_abitazione As String
    <XmlAttribute("c2")> Public Property CivicoAbitazione As String
    <XmlAttribute("c3")> Public Property cap_abitazione As String
    <XmlAttribute("c4")> Public Property prov_abitazione As String
    <XmlAttribute("c5")> Public Property citta_abitazione As String
    <XmlAttribute("c6")> Public Property tel_abitazione As String
    <XmlAttribute("c7")> Public Property cell_abitazione As String
    <XmlAttribute("c8")> Public Property fax_abitazione As String
    ''' <summary>
    ''' A case-insensitive "Italia" makes WriteOnDBSqlce store the municipality ID and CAP; any
    ''' other value stores the city as free text. ToLower is called on it without a null check there
    ''' and in SistemaCampiImportati, which is why the constructor gives it a value.
    ''' </summary>
    <XmlAttribute("c9")> Public Property StatoAbitazione As String
    ''' <summary>
    ''' Filled on load from the ID cache or from the database; its Nome, CAP and Provincia overwrite
    ''' citta_abitazione, cap_abitazione and prov_abitazione.
    ''' </summary>
    <XmlElement("c10")> Public Property Comune_Abitazione As ComuneSlim

    <XmlAttribute("s1")> Public Property indirizzo_studio As String
    <XmlAttribute("s2")> Public Property CivicoStudio As String
    <XmlAttribute("s3")> Public Property cap_studio As String
    <XmlAttribute("s4")> Public Property prov_studio As String
    <XmlAttribute("s5")> Public Property citta_studio As String
    <XmlAttribute("s6")> Public Property tel_studio As String
    <XmlAttribute("s7")> Public Property cell_studio As String
    <XmlAttribute("s8")> Public Property fax_studio As String
    <XmlAttribute("s9")> Public Property StatoStudio As String
    <XmlElement("s10")> Public Property Comune_Studio As ComuneSlim

    ''' <summary>
    ''' Any non-empty value switches Iniziale, Indirizzo, Telefono, Check and ToString to the firm
    ''' view, which uses the studio address fields. The separate Impresa flag is what import,
    ''' autocomplete and Percorso test instead.
    ''' </summary>
    <XmlAttribute("l1")> Public Property RagioneSociale As String
    <XmlAttribute("l2")> Public Property Impresa As Boolean
    <XmlAttribute("l3")> Public Property IscrizioneCCIAA As String

    ''' <summary>
    ''' -1 means none and is written to the database as Nothing.
    ''' </summary>
    <XmlAttribute("l4")> Public Property TipoLegge90 As Integer

    ''' <summary>
    ''' -1 means none. On load the register name in iscrizionealboprofessionale is looked up from
    ''' this ID through DAAnagrafica.GetAlboProfessionale.
    ''' </summary>
    <XmlAttribute("l5")> Public Property IDAlboProfessionale As Integer

    <XmlAttribute("l6")> Public Property iscrizionealboprofessionale As String
    <XmlAttribute("l7")> Public Property Niscrizionealboprofessionale As String

    <XmlAttribute("l8")> Public Property IDAlboCertificatori As Integer

    <XmlAttribute("l9")> Public Property iscrizionealbocertificatori As String
    <XmlAttribute("l10")> Public Property Niscrizionealbocertificatori As String

    ''' <summary>
    ''' Has no As clause, so callers receive an Object holding a String. Example: titolo "Ing.",
    ''' Nome "Mario", Cognome "Rossi" gives "Ing. Mario Rossi"; with an empty titolo it gives "Mario
    ''' Rossi".
    ''' </summary>
    Public ReadOnly Property Titolo_Nome_e_Cognome()
        Get
            Return IIf(titolo <> "", titolo + " ", "") & Nome & " " & Cognome
        End Get
    End Property

    ''' <summary>
    ''' Puts the surname before the first name and appends each non-empty part with a space after
    ''' it, so the result keeps a trailing space: "Ing.", "Rossi", "Mario" give "Ing. Rossi Mario ".
    ''' </summary>
    Public ReadOnly Property Intestazione_COMPLETA As String
        Get
            Return IIf(titolo <> "", titolo + " ", "") & IIf(Cognome <> "", Cognome + " ", "") & IIf(Nome <> "", Nome + " ", "")
        End Get
    End Property

    ''' <summary>
    ''' Returns the first character of RagioneSociale when set, otherwise of Cognome, then of Nome,
    ''' and a single space when all three are empty.
    ''' </summary>
    Public ReadOnly Property Iniziale() As String
        Get
            If RagioneSociale <> "" Then
                If RagioneSociale <> "" Then Return RagioneSociale.Substring(0, 1)
                If Cognome <> "" Then
                    Return Cognome.Substring(0, 1)
                ElseIf Nome <> "" Then
                    Return Nome.Substring(0, 1)
                Else
                    Return " "
                End If

            Else
                If Cognome <> "" Then
                    Return Cognome.Substring(0, 1)
                ElseIf Nome <> "" Then
                    Return Nome.Substring(0, 1)
                Else
                    Return " "
                End If
            End If
        End Get
    End Property

    Public ReadOnly Property Text As String
        Get
            Return ToString()
        End Get
    End Property

    ''' <summary>
    ''' Firms use the studio fields and people the home fields. Example: "Via Roma", "5", "00100",
    ''' "Roma", "RM" give "Via Roma 5 00100 Roma RM". Trim only strips the ends, so an empty middle
    ''' part leaves a double space inside the string.
    ''' </summary>
    Public ReadOnly Property Indirizzo As String
        Get
            Dim cittatmp As String
            Dim viatmp As String
            If RagioneSociale <> "" Then
                cittatmp = String.Format("{0} {1} {2}", Me.cap_studio, Me.citta_studio, Me.prov_studio).Trim
                viatmp = String.Format("{0} {1}", Me.indirizzo_studio, Me.CivicoStudio).Trim
            Else
                cittatmp = String.Format("{0} {1} {2}", Me.cap_abitazione, Me.citta_abitazione, Me.prov_abitazione).Trim
                viatmp = String.Format("{0} {1}", Me.indirizzo_abitazione, Me.CivicoAbitazione).Trim

            End If
            Return (viatmp + " " + cittatmp).Trim
        End Get
    End Property

    ''' <summary>
    ''' Builds labelled parts in the order tel, cell, fax, from the studio fields for firms and the
    ''' home fields for people. Example: only a cell number "333" gives " cell:333", and the final
    ''' Trim removes the leading space.
    ''' </summary>
    Public ReadOnly Property Telefono As String
        Get
            Dim tmp As String = ""
            If RagioneSociale <> "" Then
                If Me.tel_studio <> "" Then tmp = String.Format("tel:{0}", Me.tel_studio)
                If Me.cell_studio <> "" Then tmp &= String.Format(" cell:{0}", Me.cell_studio)
                If Me.fax_studio <> "" Then tmp &= String.Format(" fax:{0}", Me.fax_studio)
            Else
                If Me.tel_abitazione <> "" Then tmp = String.Format("tel:{0}", Me.tel_abitazione)
                If Me.cell_abitazione <> "" Then tmp &= String.Format(" cell:{0}", Me.cell_abitazione)
                If Me.fax_abitazione <> "" Then tmp &= String.Format(" fax:{0}", Me.fax_abitazione)

            End If
            Return tmp.Trim
        End Get
    End Property

    ''' <summary>
    ''' Per-instance caches of ComuneSlim objects, keyed by name (ReadXml) and by ID
    ''' (RecuperaDatiFromRow), and kept out of XML. Because a cache hit hands back the same object,
    ''' home, studio and birth municipalities with the same ID share one instance, so changing one
    ''' changes the others.
    ''' </summary>
    <XmlIgnore> Public Property dizionarioComunitmp As Dictionary(Of String, ComuneSlim)
    <XmlIgnore> Public Property dizionarioComuniIDtmp As Dictionary(Of Integer, ComuneSlim)

    ''' <summary>
    ''' Gives every text field "" and every lookup ID -1 so that the comparisons with "" and the
    ''' -1-means-NULL rule in WriteOnDBSqlce hold for a fresh record. The three ComuneSlim objects
    ''' are created so that the .ID reads in WriteOnDBSqlce and WriteXml never meet Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New("IDAnagrafica")
        Me.Codice = "Anag_" + Me.GUID
        Me.Nome = ""
        Me.Cognome = ""
        Me.titolo = ""
        Me.IDtitolo = -1
        Me.cf = ""
        Me.piva = ""

        Me.indirizzo_abitazione = ""
        Me.cap_abitazione = ""
        Me.prov_abitazione = ""
        Me.citta_abitazione = ""
        Me.tel_abitazione = ""
        Me.cell_abitazione = ""
        Me.fax_abitazione = ""

        Me.indirizzo_studio = ""
        Me.cap_studio = ""
        Me.prov_studio = ""
        Me.citta_studio = ""
        Me.tel_studio = ""
        Me.cell_studio = ""
        Me.fax_studio = ""

        Me.IDAlboProfessionale = -1
        Me.iscrizionealboprofessionale = ""
        Me.Niscrizionealboprofessionale = ""

        Me.IDAlboCertificatori = -1
        Me.iscrizionealbocertificatori = ""
        Me.Niscrizionealbocertificatori = ""

        Me.Sito = ""
        Me.email = ""
        Me.skype = ""

        Me.Codice = ""

        Me.RagioneSociale = ""
        Me.IscrizioneCCIAA = ""
        Me.TitoloStudio = -1

        Me.TipoLegge90 = -1

        Me.CivicoAbitazione = ""
        ' Defaulting both states to "Italia" makes a new record use the municipality-ID path when
        ' saved.
        Me.StatoAbitazione = "Italia"
        Me.CivicoStudio = ""
        Me.StatoStudio = "Italia"
        Me.Comune_Abitazione = New ComuneSlim
        Me.Comune_Studio = New ComuneSlim

        Me.Obsoleto = False
        Me.pIDAccess = -1

        Comune_Nascita = New ComuneSlim
        citta_nascita = ""
        data_nascita = Date.Today

        Sync = False
        Soggetto = E_TIPO_SOGGETTO.Generico

        Ruolo = 0
        ' New records start with DatiUguali True, and loading keeps that value when the column is
        ' NULL.
        DatiUguali = True

        ' The caches are created here because RecuperaDatiFromRow and ReadXml call TryGetValue on
        ' them without checking for Nothing.
        If IsNothing(dizionarioComunitmp) Then dizionarioComunitmp = New Dictionary(Of String, ComuneSlim)
        If IsNothing(dizionarioComuniIDtmp) Then dizionarioComuniIDtmp = New Dictionary(Of Integer, ComuneSlim)


    End Sub

    ''' <summary>
    ''' Opens one connection, fetches the row (the studio record when DatiStudio is True, in which
    ''' case the ID is ignored) and hands both to RecuperaDatiFromRow, so its lookups reuse the
    ''' connection. The connection is closed in Finally, and any exception yields False.
    ''' </summary>
    Public Function RetrieveFromDbSqlce(IDAnagrafica As Integer, Optional DatiStudio As Boolean = False) As Boolean
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            Dim row As DataRow = Nothing
            If DatiStudio Then
                row = DAAnagrafica.GetAnagraficaStudio(cnn)
            Else
                row = DAAnagrafica.GetAnagrafica(cnn, IDAnagrafica)
            End If
            Return RecuperaDatiFromRow(row, cnn, True)
        Catch ex As Exception
            Return False
        Finally
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the integer overload, but the row is looked up by GUID string.
    ''' </summary>
    Public Function RetrieveFromDbSqlce(GUIDAnagrafica As String, Optional DatiStudio As Boolean = False) As Boolean
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            Dim row As DataRow = Nothing
            If DatiStudio Then
                row = DAAnagrafica.GetAnagraficaStudio(cnn)
            Else
                row = DAAnagrafica.GetAnagrafica(cnn, GUIDAnagrafica)
            End If
            Return RecuperaDatiFromRow(row, cnn, True)
        Catch ex As Exception
            Return False
        Finally
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' Looks the row up by its IDAccess column and loads it with municipalities; the connection is
    ''' closed in Finally and any exception yields False.
    ''' </summary>
    Public Function RetrieveFromIDAccess(IDAccess As Integer) As Boolean
        Dim cnn As SqlCeConnection = clHelperDBSqlCE.getConnection()
        Try
            Dim row As DataRow = Nothing
            row = DAAnagrafica.GetAnagraficaIDAccess(cnn, IDAccess)
            Return RecuperaDatiFromRow(row, cnn, True)
        Catch ex As Exception
            Return False
        Finally
            clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' Fills this instance from a row. A missing row, or one whose table has no columns, sets ID to
    ''' 0 and returns False. Any exception returns False, and fields assigned before it stay as
    ''' assigned. Nullable columns leave the current value in place when NULL, so defaults come from
    ''' the constructor or an earlier load. A connection is opened, and closed in Finally, only when
    ''' none was passed.
    ''' </summary>
    Public Function RecuperaDatiFromRow(row As DataRow, Optional ByRef cnn As SqlCeConnection = Nothing, Optional caricaComuni As Boolean = True) As Boolean
        If row Is Nothing OrElse row.Table.Columns.Count = 0 Then
            Me.ID = 0
            Return False
        End If

        Dim chiudiConnessione As Boolean = False
        If cnn Is Nothing Then
            cnn = clHelperDBSqlCE.getConnection()
            chiudiConnessione = True
        End If

        Try
            ' Free-text fields go through controlloStringaDaVisualizzare here, and WriteOnDBSqlce
            ' applies controlloStringaDaRegistrare to the same fields, so a field added to one
            ' side needs the matching call on the other.
            Nome = controlloStringaDaVisualizzare(row("Nome").ToString)
            Cognome = controlloStringaDaVisualizzare(row("Cognome").ToString)
            RagioneSociale = controlloStringaDaVisualizzare(row("RagioneSociale").ToString)

            ' When Titolo is NULL, IDtitolo and titolo keep their current values (-1 and "" on a
            ' fresh instance).
            If Not row.IsNull("Titolo") Then
                IDtitolo = CInt(row("Titolo"))
                titolo = DAAnagrafica.GetAppellativoAbbr(cnn, IDtitolo)
            End If
            cf = row("CF").ToString
            piva = row("PIVA").ToString

            'indirizzo abitazione
            If Not row.IsNull("indirizzo_abitazione") Then indirizzo_abitazione = controlloStringaDaVisualizzare(CStr(row("indirizzo_abitazione")))
            If Not row.IsNull("civico_Abitazione") Then CivicoAbitazione = CStr(row("civico_Abitazione"))

            ' The row's municipality ID is looked up in the ID cache first. On a miss the
            ' municipality is loaded from the program database and cached under the ID it comes
            ' back with. The city, CAP and province fields then follow the municipality record.
            If Not row.IsNull("ID_citta_abitazione") And caricaComuni Then
                If Not dizionarioComuniIDtmp.TryGetValue(CInt(row("ID_citta_abitazione")), Comune_Abitazione) Then
                    Comune_Abitazione = New ComuneSlim
                    Comune_Abitazione.RetrieveFromDbSqlCE(CInt(row("ID_citta_abitazione")), TERMOLOG.Strumenti.Programma.Nome_db())
                    dizionarioComuniIDtmp.Add(Comune_Abitazione.ID, Comune_Abitazione)
                End If
                citta_abitazione = Comune_Abitazione.Nome
                cap_abitazione = Comune_Abitazione.CAP
                prov_abitazione = Comune_Abitazione.Provincia
            End If

            If Not row.IsNull("tel_abitazione") Then tel_abitazione = CStr(row("tel_abitazione"))
            If Not row.IsNull("cell_abitazione") Then cell_abitazione = CStr(row("cell_abitazione"))
            If Not row.IsNull("fax_abitazione") Then fax_abitazione = CStr(row("fax_abitazione"))

            ' Unlike the other nullable columns, a NULL here resets Sync to False instead of
            ' keeping the current value.
            If Not row.IsNull("sync") Then
                Sync = CBool(row("sync"))
            Else
                Sync = False
            End If

            'indirizzo studio
            If Not row.IsNull("indirizzo_studio") Then indirizzo_studio = controlloStringaDaVisualizzare(CStr(row("indirizzo_studio")))
            If Not row.IsNull("civico_studio") Then CivicoStudio = CStr(row("civico_studio"))

            ' Same cache-then-database lookup as the home municipality, filling the studio city,
            ' CAP and province.
            If Not row.IsNull("ID_citta_studio") And caricaComuni Then
                If Not dizionarioComuniIDtmp.TryGetValue(CInt(row("ID_citta_studio")), Comune_Studio) Then
                    Comune_Studio = New ComuneSlim
                    Comune_Studio.RetrieveFromDbSqlCE(CInt(row("ID_citta_studio")), TERMOLOG.Strumenti.Programma.Nome_db())
                    dizionarioComuniIDtmp.Add(Comune_Studio.ID, Comune_Studio)
                End If
                citta_studio = Comune_Studio.Nome
                cap_studio = Comune_Studio.CAP
                prov_studio = Comune_Studio.Provincia
            End If

            If Not row.IsNull("tel_studio") Then tel_studio = CStr(row("tel_studio"))
            If Not row.IsNull("cell_studio") Then cell_studio = CStr(row("cell_studio"))
            If Not row.IsNull("fax_studio") Then fax_studio = CStr(row("fax_studio"))

            ' The professional register name is resolved through the open connection, while the
            ' certifier register name below is resolved by database file name.
            If Not row.IsNull("IDAlboProfessionale") Then
                IDAlboProfessionale = CInt(row("IDAlboProfessionale"))
                iscrizionealboprofessionale = DAAnagrafica.GetAlboProfessionale(cnn, IDAlboProfessionale)
            End If
            If Not row.IsNull("Niscrizionealboprofessionale") Then Niscrizionealboprofessionale = CStr(row("Niscrizionealboprofessionale"))

            If Not row.IsNull("IDAlboCertificatori") Then
                IDAlboCertificatori = CInt(row("IDAlboCertificatori"))
                iscrizionealbocertificatori = DAAnagrafica.GetAlboCertificatore(TERMOLOG.Strumenti.Programma.Nome_db(), IDAlboCertificatori)
            End If
            If Not row.IsNull("Niscrizionealbocertificatori") Then Niscrizionealbocertificatori = CStr(row("Niscrizionealbocertificatori"))

            If Not row.IsNull("Sito") Then Sito = CStr(row("Sito"))
            If Not row.IsNull("email") Then email = CStr(row("email"))
            ' Read without a NULL check; a DBNull becomes "", CBool("") throws, and the whole load
            ' ends with False.
            DatiStudio = CBool(row("DatiStudio").ToString)
            If Not row.IsNull("skype") Then skype = CStr(row("skype"))

            If Not row.IsNull("Soggetto") Then Soggetto = CInt(row("Soggetto"))
            If Not row.IsNull("Ruolo") Then Ruolo = CInt(row("Ruolo"))
            If Not row.IsNull("DatiUguali") Then DatiUguali = CBool(row("DatiUguali"))

            ' Rows whose table has a Bloccato column carry the full set of columns read in this
            ' branch; for any other row only ID is taken from IDAnagrafica.
            If isFormatoEpiX5(row) Then
                ReadCampiBase(row)
                Codice = row("Codice").ToString
                Protetto = CBool(row("Protetto").ToString)
                Impresa = CBool(row(PERCORSO_IMPRESA).ToString)
                If Not row.IsNull("iscrizionecciaa") Then IscrizioneCCIAA = CStr(row("iscrizionecciaa"))

                ' For a state other than "Italia", the city comes from ComuneEstero_studio and the
                ' province becomes "--". A non-NULL cap_studio replaces the municipality's CAP
                ' whatever the state.
                If Not row.IsNull("StatoStudio") Then
                    StatoStudio = CStr(row("StatoStudio"))
                    If StatoStudio.ToLower() <> "italia" Then
                        If Not row.IsNull("ComuneEstero_studio") Then citta_studio = CStr(row("ComuneEstero_studio"))
                        prov_studio = "--"
                    End If
                    If Not row.IsNull("cap_studio") Then cap_studio = CStr(row("cap_studio"))
                End If

                ' Same rules as the studio block: a foreign state takes the city from
                ' ComuneEstero_abitazione with province "--", and a stored CAP always wins.
                If Not row.IsNull("StatoAbitazione") Then
                    StatoAbitazione = CStr(row("StatoAbitazione"))
                    If StatoAbitazione.ToLower() <> "italia" Then
                        If Not row.IsNull("ComuneEstero_abitazione") Then citta_abitazione = CStr(row("ComuneEstero_abitazione"))
                        prov_abitazione = "--"
                    End If
                    If Not row.IsNull("cap_abitazione") Then cap_abitazione = CStr(row("cap_abitazione"))
                End If

                If Not row.IsNull("tipolegge90") Then TipoLegge90 = CInt(row("tipolegge90").ToString)
                If Not row.IsNull("titolostudio") Then TitoloStudio = CInt(row("titolostudio").ToString)
                Obsoleto = CBool(row("Obsoleto").ToString)
                If Not row.IsNull("IDAccess") Then pIDAccess = CInt(row("IDAccess").ToString)

                ' With no birth municipality ID, or with caricaComuni False, the free-text
                ' ComuneEstero_nascita is used for citta_nascita instead.
                If Not row.IsNull("ID_citta_nascita") And caricaComuni Then
                    If Not dizionarioComuniIDtmp.TryGetValue(CInt(row("ID_citta_nascita")), Comune_Nascita) Then
                        Comune_Nascita = New ComuneSlim
                        Comune_Nascita.RetrieveFromDbSqlCE(row("ID_citta_nascita"), TERMOLOG.Strumenti.Programma.Nome_db())
                        dizionarioComuniIDtmp.Add(Comune_Nascita.ID, Comune_Nascita)
                    End If
                    citta_nascita = Comune_Nascita.Nome
                Else
                    If Not row.IsNull("ComuneEstero_nascita") Then citta_nascita = CStr(row("ComuneEstero_nascita"))
                End If
                If Not row.IsNull("DataNascita") Then data_nascita = CDate(row("DataNascita"))
            Else
                ID = CInt(row("IDAnagrafica"))
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            If chiudiConnessione Then clHelperDBSqlCE.ChiudiDB(cnn)
        End Try
    End Function

    ''' <summary>
    ''' The presence of a Bloccato column marks the full row layout. If evaluating Contains throws,
    ''' for instance on a row with no table, execution resumes past the Return and the function
    ''' yields its default, False.
    ''' </summary>
    Public Shared Function isFormatoEpiX5(row As DataRow) As Boolean
        On Error Resume Next
        Return row.Table.Columns.Contains("Bloccato")
    End Function

    ''' <summary>
    ''' Saves to the program database, lets the modification date be updated, and matches existing
    ''' rows by ID.
    ''' </summary>
    Public Overloads Function WriteOnDBSqlce() As Boolean
        WriteOnDBSqlce = WriteOnDBSqlce(TERMOLOG.Strumenti.Programma.Nome_db(), False, False)
    End Function

    ''' <summary>
    ''' ~ flips the Preferito bit of the single row with this ID. The connection is closed in
    ''' Finally, and an exception from the command still reaches the caller.
    ''' </summary>
    Public Shared Sub TogglePreferito(id As Integer, nomedb As String)
        Dim sqlite As SqlCeConnection = clHelperDBSqlCE.getConnection(nomedb)
        Try
            Using cmd As SqlCeCommand = sqlite.CreateCommand

                cmd.CommandText = "UPDATE Anagrafica SET Preferito=~Preferito WHERE idanagrafica=" & id.ToString
                cmd.ExecuteNonQuery()
            End Using
        Finally
            sqlite.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Returns False at once when the database file does not exist. Otherwise it fills every named
    ''' parameter, then inserts when ID is 0 or updates by ID or by GUID (CercaPerGUID). Under On
    ''' Error Resume Next a failing parameter assignment is skipped silently; only an error from the
    ''' insert or update call makes the result False.
    ''' </summary>
    Public Overloads Function WriteOnDBSqlce(nomeDB As String, Optional ByVal nonModificareData As Boolean = False, Optional ByVal CercaPerGUID As Boolean = False) As Boolean
        On Error Resume Next
        If Not System.IO.File.Exists(nomeDB) Then Return False

        ' Captured before the write because InsertNew replaces ID.
        Dim newdato As Boolean = (Me.ID = 0)

        ' GetCommandParameters supplies a command with all named parameters already defined; every
        ' name set below has to exist in it.
        Using cmd = DAAnagrafica.GetCommandParameters()
            Dim parametri As SqlCeParameterCollection = cmd.Parameters
            WriteCampiBase(parametri, nonModificareData)
            With parametri

                .Item("@Nome").Value = controlloStringaDaRegistrare(Me.Nome, False)
                .Item("@Cognome").Value = controlloStringaDaRegistrare(Me.Cognome, False)
                .Item("@RagioneSociale").Value = controlloStringaDaRegistrare(Me.RagioneSociale, False)

                ' -1 stands for no title and is written as Nothing.
                .Item("@Titolo").Value = IIf(Me.IDtitolo = -1, Nothing, Me.IDtitolo)
                .Item("@CF").Value = Me.cf
                .Item("@PIVA").Value = Me.piva

                ' The stored Codice is always rebuilt from GUID, whatever the property holds.
                .Item("@Codice").Value = "Anag_" + Me.GUID

                .Item("@sync").Value = Me.Sync

                'indirizzo abitazione
                .Item("@StatoAbitazione").Value = IIf(String.IsNullOrEmpty(Me.StatoAbitazione), Nothing, Me.StatoAbitazione)
                .Item("@indirizzo_abitazione").Value = IIf(String.IsNullOrEmpty(Me.indirizzo_abitazione), Nothing, controlloStringaDaRegistrare(Me.indirizzo_abitazione, False))
                .Item("@civico_Abitazione").Value = IIf(String.IsNullOrEmpty(Me.CivicoAbitazione), Nothing, Me.CivicoAbitazione)

                .Item("@tel_abitazione").Value = IIf(String.IsNullOrEmpty(Me.tel_abitazione), Nothing, Me.tel_abitazione)
                .Item("@cell_abitazione").Value = IIf(String.IsNullOrEmpty(Me.cell_abitazione), Nothing, Me.cell_abitazione)
                .Item("@fax_abitazione").Value = IIf(String.IsNullOrEmpty(Me.fax_abitazione), Nothing, Me.fax_abitazione)

                'comune-estero abitazione
                If Me.StatoAbitazione.ToLower() = "italia" Then
                    .Item("@ID_citta_abitazione").Value = IIf(Me.Comune_Abitazione.ID <= 0, Nothing, Me.Comune_Abitazione.ID)
                    .Item("@cap_abitazione").Value = IIf(Me.Comune_Abitazione.ID <= 0, Nothing, IIf(String.IsNullOrEmpty(cap_abitazione), Me.Comune_Abitazione.CAP, cap_abitazione))

                    .Item("@ComuneEstero_abitazione").Value = Nothing
                Else
                    .Item("@ID_citta_abitazione").Value = Nothing
                    .Item("@cap_abitazione").Value = IIf(String.IsNullOrEmpty(Me.cap_abitazione), Nothing, Me.cap_abitazione)

                    .Item("@ComuneEstero_abitazione").Value = IIf(String.IsNullOrEmpty(Me.citta_abitazione), Nothing, Me.citta_abitazione)

                End If

                'stato indirizzo studio
                .Item("@StatoStudio").Value = IIf(String.IsNullOrEmpty(Me.StatoStudio), Nothing, Me.StatoStudio)

                .Item("@indirizzo_studio").Value = IIf(String.IsNullOrEmpty(Me.indirizzo_studio), Nothing, controlloStringaDaRegistrare(Me.indirizzo_studio, False))
                .Item("@civico_studio").Value = IIf(String.IsNullOrEmpty(Me.CivicoStudio), Nothing, Me.CivicoStudio)
                .Item("@tel_studio").Value = IIf(String.IsNullOrEmpty(Me.tel_studio), Nothing, Me.tel_studio)
                .Item("@cell_studio").Value = IIf(String.IsNullOrEmpty(Me.cell_studio), Nothing, Me.cell_studio)
                .Item("@fax_studio").Value = IIf(String.IsNullOrEmpty(Me.fax_studio), Nothing, Me.fax_studio)

                'comune-estero studio
                If Me.StatoStudio.ToLower = "italia" Then
                    .Item("@ID_citta_studio").Value = IIf(Me.Comune_Studio.ID <= 0, Nothing, Me.Comune_Studio.ID)
                    .Item("@cap_studio").Value = IIf(Me.Comune_Studio.ID <= 0, Nothing, IIf(String.IsNullOrEmpty(cap_studio), Me.Comune_Studio.CAP, cap_studio))

                    .Item("@ComuneEstero_studio").Value = Nothing
                Else
                    .Item("@ID_citta_studio").Value = Nothing
                    .Item("@cap_studio").Value = IIf(String.IsNullOrEmpty(Me.cap_studio), Nothing, Me.cap_studio)

                    .Item("@ComuneEstero_studio").Value = IIf(String.IsNullOrEmpty(Me.citta_studio), Nothing, Me.citta_studio)

                End If

                .Item("@IDAlboProfessionale").Value = IIf(Me.IDAlboProfessionale = -1, Nothing, Me.IDAlboProfessionale)
                .Item("@Niscrizionealboprofessionale").Value = IIf(String.IsNullOrEmpty(Me.Niscrizionealboprofessionale), Nothing, Me.Niscrizionealboprofessionale)

                .Item("@IDAlboCertificatori").Value = IIf(Me.IDAlboCertificatori = -1, Nothing, Me.IDAlboCertificatori)
                .Item("@Niscrizionealbocertificatori").Value = IIf(String.IsNullOrEmpty(Me.Niscrizionealbocertificatori), Nothing, Me.Niscrizionealbocertificatori)

                .Item("@Sito").Value = IIf(String.IsNullOrEmpty(Me.Sito), Nothing, Me.Sito)
                .Item("@email").Value = IIf(String.IsNullOrEmpty(Me.email), Nothing, Me.email)
                .Item("@DatiStudio").Value = Me.DatiStudio
                .Item("@skype").Value = IIf(String.IsNullOrEmpty(Me.skype), Nothing, Me.skype)

                .Item("@Protetto").Value = Me.Protetto
                .Item("@Impresa").Value = Me.Impresa
                .Item("@iscrizionecciaa").Value = IIf(String.IsNullOrEmpty(Me.IscrizioneCCIAA), Nothing, Me.IscrizioneCCIAA)

                .Item("@tipolegge90").Value = IIf(Me.TipoLegge90 = -1, Nothing, Me.TipoLegge90)
                .Item("@titolostudio").Value = IIf(Me.TitoloStudio = -1, Nothing, Me.TitoloStudio)

                .Item("@Obsoleto").Value = Me.Obsoleto
                .Item("@IDAccess").Value = IIf(Me.pIDAccess = -1, Nothing, Me.pIDAccess)

                ' Exactly one of the two birth-place columns is filled: the municipality ID when
                ' it is above 0, otherwise the free-text citta_nascita, or Nothing when that is
                ' empty.
                .Item("@ID_citta_nascita").Value = IIf(Me.Comune_Nascita.ID <= 0, Nothing, Me.Comune_Nascita.ID)
                .Item("@ComuneEstero_nascita").Value = IIf(Me.Comune_Nascita.ID <= 0, IIf(String.IsNullOrEmpty(citta_nascita), Nothing, citta_nascita), Nothing)
                .Item("@DataNascita").Value = Me.data_nascita

                ' Stored as an integer, so aliases such as Committente and Proprietario save the
                ' same value.
                .Item("@Soggetto").Value = CInt(Me.Soggetto)
                .Item("@Ruolo").Value = Me.Ruolo

                .Item("@DatiUguali").Value = Me.DatiUguali

                ' Clears any error left by the parameter assignments above, so the check after the
                ' call reflects only the insert or update.
                Err.Clear()
                If newdato Then
                    ' The new key is kept on the instance, so a later save updates this row
                    ' instead of inserting another one.
                    Me.ID = DAAnagrafica.InsertNew(nomeDB, cmd)
                Else
                    If CercaPerGUID Then
                        DAAnagrafica.UpdateGUID(nomeDB, cmd)
                    Else
                        DAAnagrafica.Update(nomeDB, cmd)
                    End If
                End If
                If Err.Number <> 0 Then Return False


            End With
        End Using

        Return True

    End Function

    ''' <summary>
    ''' Writes a fixed sequence of child elements under Anagrafica. ReadXml reads everything up to
    ''' Cloud strictly in this order and the later elements by checking their names, so the order
    ''' here must stay in step with ReadXml. Errors are skipped under On Error Resume Next.
    ''' </summary>
    Public Sub WriteXml(writer As System.Xml.XmlWriter)
        On Error Resume Next

        writer.WriteStartElement("Anagrafica")
        writer.WriteElementString("ID", ID)

        writer.WriteElementString("Nome", Nome)
        writer.WriteElementString("Cognome", Cognome)
        writer.WriteElementString("titolo", titolo)

        writer.WriteElementString("cf", cf)
        writer.WriteElementString("piva", piva)

        writer.WriteElementString("indirizzo_abitazione", indirizzo_abitazione)
        writer.WriteElementString("cap_abitazione", cap_abitazione)
        writer.WriteElementString("prov_abitazione", prov_abitazione)
        writer.WriteElementString("citta_abitazione", citta_abitazione)
        writer.WriteElementString("tel_abitazione", tel_abitazione)
        writer.WriteElementString("cell_abitazione", cell_abitazione)
        writer.WriteElementString("fax_abitazione", fax_abitazione)

        writer.WriteElementString("indirizzo_studio", indirizzo_studio)
        writer.WriteElementString("cap_studio", cap_studio)
        writer.WriteElementString("prov_studio", prov_studio)
        writer.WriteElementString("citta_studio", citta_studio)
        writer.WriteElementString("tel_studio", tel_studio)
        writer.WriteElementString("cell_studio", cell_studio)
        writer.WriteElementString("fax_studio", fax_studio)

        writer.WriteElementString("iscrizionealboprofessionale", iscrizionealboprofessionale)
        writer.WriteElementString("Niscrizionealboprofessionale", Niscrizionealboprofessionale)
        writer.WriteElementString("iscrizionealbocertificatori", iscrizionealbocertificatori)
        writer.WriteElementString("Niscrizionealbocertificatori", Niscrizionealbocertificatori)

        ' The logo element is always empty; the picture travels as Base64 in Immagine, so no file
        ' path reaches the receiver.
        writer.WriteElementString("logo", "")

        writer.WriteElementString("Sito", Sito)
        writer.WriteElementString("email", email)
        writer.WriteElementString("DatiStudio", DatiStudio)
        writer.WriteElementString("skype", skype)

        writer.WriteElementString("Note", Note)
        writer.WriteElementString("Autore", "")
        writer.WriteElementString("GUID", GUID)
        writer.WriteElementString("Codice", Codice)
        writer.WriteElementString("Protetto", Protetto)
        writer.WriteElementString("Visibile", Visibile)
        writer.WriteElementString("Bloccato", Bloccato)
        writer.WriteElementString("Programma", "")
        writer.WriteElementString("RicavatoDa", RicavatoDa)
        ' Dates are written in UTC and read back by ReadXml in Local mode, which turns them into
        ' local time.
        writer.WriteElementString("DataModifica", XmlConvert.ToString(DataModifica, XmlDateTimeSerializationMode.Utc))
        writer.WriteElementString("Cloud", Me.Cloud)
        ' Emitted only when True; ReadXml treats a missing sync element as False.
        If Sync Then writer.WriteElementString("sync", Sync)

        writer.WriteElementString(PERCORSO_IMPRESA, Impresa)
        writer.WriteElementString("RagioneSociale", RagioneSociale)
        writer.WriteElementString("IscrizioneCCIAA", IscrizioneCCIAA)
        writer.WriteElementString("CivicoStudio", CivicoStudio)
        writer.WriteElementString("CivicoAbitazione", CivicoAbitazione)

        writer.WriteElementString("StatoAbitazione", StatoAbitazione)
        writer.WriteElementString("StatoStudio", StatoStudio)
        writer.WriteElementString("IDTitolo", IDtitolo)
        writer.WriteElementString("ID_citta_abitazione", Comune_Abitazione.ID)
        writer.WriteElementString("ID_citta_studio", Comune_Studio.ID)

        writer.WriteElementString("IDAlboProfessionale", IDAlboProfessionale)
        writer.WriteElementString("IDAlboCertificatori", IDAlboCertificatori)
        writer.WriteElementString("titoloStudio", TitoloStudio)
        writer.WriteElementString("codiceAutore", Autore)
        writer.WriteElementString("codiceProgramma", Programma)
        writer.WriteElementString("Percorso", Percorso)
        writer.WriteElementString("Preferito", Preferito)

        If Me.Immagine Is Nothing Then
            writer.WriteElementString("Immagine", "")
        Else
            writer.WriteElementString("Immagine", Convert.ToBase64String(Me.Immagine))
        End If


        writer.WriteElementString("ID_citta_nascita", Comune_Nascita.ID)
        writer.WriteElementString("citta_nascita", citta_nascita)
        writer.WriteElementString("DataNascita", XmlConvert.ToString(data_nascita, XmlDateTimeSerializationMode.Utc))
        writer.WriteElementString("Soggetto", Soggetto)
        writer.WriteElementString("Ruolo", Ruolo)
        writer.WriteElementString("DatiUguali", DatiUguali)


        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Expects the reader on the Anagrafica element, or on an unnamed node from which MoveToContent
    ''' reaches it. Under On Error Resume Next, a missing element makes that ReadElementString fail
    ''' and be skipped without moving the reader, so the property keeps its value and the next
    ''' expected element can still match. The elements after Cloud are optional and tested by name.
    ''' </summary>
    Public Sub ReadXml(ByVal reader As System.Xml.XmlReader)
        Dim tmp As String
        On Error Resume Next
        If reader.Name = "" Then reader.MoveToContent()
        If reader.Name = "Anagrafica" Then
            reader.ReadStartElement("Anagrafica")
            ID = CInt(reader.ReadElementString("ID"))

            Nome = reader.ReadElementString("Nome")
            Cognome = reader.ReadElementString("Cognome")
            titolo = reader.ReadElementString("titolo")

            cf = reader.ReadElementString("cf")
            piva = reader.ReadElementString("piva")

            tmp = reader.ReadElementString("indirizzo_abitazione") : indirizzo_abitazione = tmp
            tmp = reader.ReadElementString("cap_abitazione") : cap_abitazione = tmp
            tmp = reader.ReadElementString("prov_abitazione") : prov_abitazione = tmp
            tmp = reader.ReadElementString("citta_abitazione") : citta_abitazione = tmp
            tmp = reader.ReadElementString("tel_abitazione") : tel_abitazione = tmp
            tmp = reader.ReadElementString("cell_abitazione") : cell_abitazione = tmp
            tmp = reader.ReadElementString("fax_abitazione") : fax_abitazione = tmp

            tmp = reader.ReadElementString("indirizzo_studio") : indirizzo_studio = tmp
            tmp = reader.ReadElementString("cap_studio") : cap_studio = tmp
            tmp = reader.ReadElementString("prov_studio") : prov_studio = tmp
            tmp = reader.ReadElementString("citta_studio") : citta_studio = tmp
            tmp = reader.ReadElementString("tel_studio") : tel_studio = tmp
            tmp = reader.ReadElementString("cell_studio") : cell_studio = tmp
            tmp = reader.ReadElementString("fax_studio") : fax_studio = tmp

            iscrizionealboprofessionale = reader.ReadElementString("iscrizionealboprofessionale")
            Niscrizionealboprofessionale = reader.ReadElementString("Niscrizionealboprofessionale")
            iscrizionealbocertificatori = reader.ReadElementString("iscrizionealbocertificatori")
            Niscrizionealbocertificatori = reader.ReadElementString("Niscrizionealbocertificatori")

            Dim tmpfile As String
            ' When logo loading is enabled and the path names an existing file, the file's bytes
            ' become Immagine; a later Immagine element overwrites them.
            tmpfile = reader.ReadElementString("logo")
            If pCaricaLogoDaFile AndAlso Not String.IsNullOrEmpty(tmpfile) AndAlso IO.File.Exists(tmpfile) Then
                Me.Immagine = RensaTra.HelperImmagini.HelperImmagini.ToByte(tmpfile)
            End If

            Sito = reader.ReadElementString("Sito")
            email = reader.ReadElementString("email")
            ' Whatever the element holds, a record read from XML ends up with DatiStudio False.
            DatiStudio = reader.ReadElementString("DatiStudio") : DatiStudio = False
            skype = reader.ReadElementString("skype")

            Note = reader.ReadElementString("Note")
            ' The Autore and Programma elements are consumed and discarded; the Autore and
            ' Programma properties are set from codiceAutore and codiceProgramma further down.
            tmp = reader.ReadElementString("Autore")

            GUID = reader.ReadElementString("GUID")
            Codice = reader.ReadElementString("Codice")
            Protetto = reader.ReadElementString("Protetto")
            Visibile = reader.ReadElementString("Visibile")
            Bloccato = reader.ReadElementString("Bloccato")
            tmp = reader.ReadElementString("Programma")

            tmp = reader.ReadElementString("RicavatoDa")
            ' A non-numeric RicavatoDa, including an empty one, becomes -1.
            If IsNumeric(tmp) Then
                RicavatoDa = tmp
            Else
                RicavatoDa = -1
            End If

            DataModifica = XmlConvert.ToDateTime(reader.ReadElementString("DataModifica"), XmlDateTimeSerializationMode.Local)
            Cloud = reader.ReadElementString("Cloud")

            If reader.Name = "sync" Then
                Sync = reader.ReadElementString("sync")
            Else
                Sync = False
            End If
            ' Impresa, RagioneSociale and IscrizioneCCIAA are read as a group keyed on the Impresa
            ' element, matching their order in WriteXml.
            If reader.Name = PERCORSO_IMPRESA Then
                Impresa = reader.ReadElementString(PERCORSO_IMPRESA)
                RagioneSociale = reader.ReadElementString("RagioneSociale")
                IscrizioneCCIAA = reader.ReadElementString("IscrizioneCCIAA")
            End If

            If reader.Name = "CivicoStudio" Then CivicoStudio = reader.ReadElementString("CivicoStudio")
            If reader.Name = "CivicoAbitazione" Then CivicoAbitazione = reader.ReadElementString("CivicoAbitazione")

            If reader.Name = "StatoAbitazione" Then StatoAbitazione = reader.ReadElementString("StatoAbitazione")
            If reader.Name = "StatoStudio" Then StatoStudio = reader.ReadElementString("StatoStudio")


            If reader.Name = "IDTitolo" Then
                IDtitolo = reader.ReadElementString("IDTitolo")
            End If

            ' The municipality is resolved by city name, not by the ID read here: the name cache
            ' is tried first, then the local database, and a found municipality is cached under
            ' its Nome. Example: "Milano" missing from the cache is loaded by name and cached. If
            ' the lookup fails, Comune_Abitazione stays the freshly created ComuneSlim.
            If reader.Name = "ID_citta_abitazione" Then
                Dim idcomune As Integer = reader.ReadElementString("ID_citta_abitazione")
                If idcomune > 0 Then
                    If Not String.IsNullOrEmpty(citta_abitazione) Then
                        If Not dizionarioComunitmp.TryGetValue(citta_abitazione, Comune_Abitazione) Then
                            Comune_Abitazione = New ComuneSlim
                            If Comune_Abitazione.RetrieveFromDbSqlCE(citta_abitazione, TERMOLOG.Strumenti.Programma.Nome_db()) Then
                                dizionarioComunitmp.Add(Comune_Abitazione.Nome, Comune_Abitazione)

                            Else
                                idcomune = 0
                            End If
                        End If
                    End If
                End If

            End If

            ' Resolves the studio municipality by citta_studio through the same name cache and
            ' database lookup.
            If reader.Name = "ID_citta_studio" Then
                Dim idcomune As Integer = reader.ReadElementString("ID_citta_studio")

                If idcomune > 0 Then

                    If Not String.IsNullOrEmpty(citta_studio) Then

                        If Not dizionarioComunitmp.TryGetValue(citta_studio, Comune_Studio) Then
                            Comune_Studio = New ComuneSlim
                            If Comune_Studio.RetrieveFromDbSqlCE(citta_studio, TERMOLOG.Strumenti.Programma.Nome_db()) Then
                                dizionarioComunitmp.Add(Comune_Studio.Nome, Comune_Studio)

                            Else
                                idcomune = 0
                            End If
                        End If
                    End If
                End If
            End If

            If reader.Name = "IDAlboProfessionale" Then
                IDAlboProfessionale = reader.ReadElementString("IDAlboProfessionale")
            End If

            If reader.Name = "IDAlboCertificatori" Then
                IDAlboCertificatori = reader.ReadElementString("IDAlboCertificatori")
            End If

            If reader.Name = "titoloStudio" Then
                TitoloStudio = reader.ReadElementString("titoloStudio")
            End If

            If reader.Name = "codiceAutore" Then
                Autore = reader.ReadElementString("codiceAutore")
            End If

            If reader.Name = "codiceProgramma" Then
                Programma = reader.ReadElementString("codiceProgramma")
            End If

            ' An empty Percorso, or one equal to the studio root, is replaced with the firm or
            ' person root, as is a missing element. Example: Impresa True with "Dati Studio"
            ' becomes "Impresa", while "Persona\Clienti" is kept.
            If reader.Name = "Percorso" Then
                Percorso = reader.ReadElementString("Percorso")
                If String.IsNullOrEmpty(Percorso) OrElse Percorso = PERCORSO_STUDIO Then
                    Percorso = IIf(Impresa, PERCORSO_IMPRESA, PERCORSO_PERSONA)
                End If
            Else
                Percorso = IIf(Impresa, PERCORSO_IMPRESA, PERCORSO_PERSONA)
            End If

            If reader.Name = "Preferito" Then
                Preferito = reader.ReadElementString("Preferito")
            End If

            ' An empty string clears the image; anything else is decoded from Base64.
            If reader.Name = "Immagine" Then
                Dim b64 As String = reader.ReadElementString("Immagine")
                If b64 = "" Then
                    Me.Immagine = Nothing
                Else
                    Me.Immagine = Convert.FromBase64String(b64)

                End If

            End If


            ' Obsoleto and IDAccess are reset for every record read from XML, whatever the source
            ' held.
            Obsoleto = False
            pIDAccess = -1
            ' The birth municipality ID is consumed but not used, and Comune_Nascita is left as it
            ' was; only the birth city name and date are taken, the date converted to local time.
            If reader.Name = "ID_citta_nascita" Then
                Dim idcomune As Integer = reader.ReadElementString("ID_citta_nascita")
                citta_nascita = reader.ReadElementString("citta_nascita")

                data_nascita = XmlConvert.ToDateTime(reader.ReadElementString("DataNascita"), XmlDateTimeSerializationMode.Local)

            End If

            If reader.Name = "Soggetto" Then
                Soggetto = CInt(reader.ReadElementString("Soggetto"))
            End If

            If reader.Name = "Ruolo" Then
                Ruolo = reader.ReadElementString("Ruolo")
            End If

            If reader.Name = "DatiUguali" Then
                DatiUguali = reader.ReadElementString("DatiUguali")
            End If
            ' Requires the reader to sit on the closing Anagrafica tag, which holds only when
            ' every element up to here was consumed.
            reader.ReadEndElement()
        End If
    End Sub

    ''' <summary>
    ''' Delegates the copy to the RensaTra Serializzatore, passing this class's type.
    ''' </summary>
    Function Clone() As Object Implements System.ICloneable.Clone
        Return RensaTra.Serializzatore.Serializzatore.Clone(Me, GetType(clAnagrafica))
    End Function

    ''' <summary>
    ''' Loads a row from another archive, then checks the local archive for the same GUID. When
    ''' found, it returns False silently unless mostraAvvisi is set, in which case it asks before
    ''' overwriting under the local ID. Otherwise it saves the record as new with ID 0. Exceptions
    ''' are logged and yield False.
    ''' </summary>
    Public Shared Function ImportaDaSqlce(ByVal row As DataRow, Optional mostraAvvisi As Boolean = False) As Boolean
        Dim anagrafica As clAnagrafica
        Dim rowAnagrafica As DataRow

        Try

            anagrafica = New clAnagrafica
            anagrafica.RecuperaDatiFromRow(row, , True)


            ''GESTIONE ANAGRAFICHE PRECEDENTI ALL'IDGUID
            rowAnagrafica = DAAnagrafica.EsisteGUID(TERMOLOG.Strumenti.Programma.Nome_db(), anagrafica.GUID)
            If Not rowAnagrafica Is Nothing Then
                If Not mostraAvvisi Then Return (False)
                Dim NomeAnagrafica As Object
                ' The name in the prompt is RagioneSociale for firms and the titled full name for
                ' people.
                NomeAnagrafica = IIf(anagrafica.Impresa, anagrafica.RagioneSociale, anagrafica.Titolo_Nome_e_Cognome)
                If MsgBox(My.Resources.L_anagrafica & NomeAnagrafica & My.Resources._risulta_già_presente_in_archi & vbNewLine & My.Resources.Vuoi_sovrascrivere_la_copia_in, vbYesNo, My.Resources.Attenzione) = MsgBoxResult.Yes Then
                    ' Taking the local ID makes WriteOnDBSqlce update the existing row instead of
                    ' inserting.
                    anagrafica.ID = rowAnagrafica("IDAnagrafica")
                Else
                    Return (False)
                End If
            Else
                anagrafica.ID = 0
            End If
            ' Clearing the studio flag on the other records first keeps at most one studio record
            ' in the archive.
            If anagrafica.DatiStudio Then DAAnagrafica.SetAnagraficheNonStudio(TERMOLOG.Strumenti.Programma.Nome_db())
            Return (anagrafica.WriteOnDBSqlce)

        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return (False)
        End Try

    End Function


    ''' <summary>
    ''' When a street has no separate house number, it splits the trailing digits into the civic
    ''' field. It then reloads the Italian home and studio municipalities by city name from the
    ''' program database.
    ''' </summary>
    Private Sub SistemaCampiImportati()
        'sistemare civico e via, si trova solo via
        Dim viatmp, civicotmp As String
        If String.IsNullOrEmpty(Me.CivicoAbitazione) AndAlso Not String.IsNullOrEmpty(Me.indirizzo_abitazione) Then
            viatmp = Me.indirizzo_abitazione
            civicotmp = Me.CivicoAbitazione
            ' via and civico are preset to the current values, so they stay unchanged if
            ' Dividi_Via_NCivico finds no split or fails.
            Dividi_Via_NCivico(Me.indirizzo_abitazione, viatmp, civicotmp)
            Me.CivicoAbitazione = civicotmp
            Me.indirizzo_abitazione = viatmp
        End If
        If String.IsNullOrEmpty(Me.CivicoStudio) AndAlso Not String.IsNullOrEmpty(Me.indirizzo_studio) Then
            viatmp = Me.indirizzo_studio
            civicotmp = Me.CivicoStudio
            Dividi_Via_NCivico(Me.indirizzo_studio, viatmp, civicotmp)
            Me.CivicoStudio = civicotmp
            Me.indirizzo_studio = viatmp
        End If

        If Me.StatoAbitazione.ToLower() = "italia" Then
            If Not String.IsNullOrEmpty(Me.citta_abitazione) Then
                Me.Comune_Abitazione.RetrieveFromDbSqlCE(Me.citta_abitazione, TERMOLOG.Strumenti.Programma.Nome_db())
            End If
        End If
        If Me.StatoStudio.ToLower() = "italia" Then
            If Not String.IsNullOrEmpty(Me.citta_studio) Then
                Me.Comune_Studio.RetrieveFromDbSqlCE(Me.citta_studio, TERMOLOG.Strumenti.Programma.Nome_db())
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets Percorso from the flags and turns the title and register names into lookup IDs,
    ''' inserting a new lookup entry when a name is missing. Example: titolo "Dott." with no match
    ''' is inserted with "Dott." as both values, and its new ID goes into IDtitolo.
    ''' </summary>
    Private Sub SetCampiNonImportati()
        Me.Obsoleto = False
        Me.Percorso = ComponiPercorso("", Me.DatiStudio, Me.Impresa)
        If Not String.IsNullOrEmpty(Me.titolo) Then
            Dim idAppellativo = DAAnagrafica.EsisteAppellativo(TERMOLOG.Strumenti.Programma.Nome_db(), Me.titolo)
            If idAppellativo > 0 Then
                Me.IDtitolo = idAppellativo
            Else
                Me.IDtitolo = DAAnagrafica.InsertNewAppellativo(TERMOLOG.Strumenti.Programma.Nome_db(), Me.titolo, Me.titolo)

            End If
        End If
        If Not String.IsNullOrEmpty(Me.iscrizionealboprofessionale) Then
            Dim IDAlboProfessionale = DAAnagrafica.EsisteAlboProfessionale(TERMOLOG.Strumenti.Programma.Nome_db(), Me.iscrizionealboprofessionale)
            If IDAlboProfessionale > 0 Then
                Me.IDAlboProfessionale = IDAlboProfessionale
            Else
                Me.IDAlboProfessionale = DAAnagrafica.InsertNewAlboProfessionale(TERMOLOG.Strumenti.Programma.Nome_db(), Me.iscrizionealboprofessionale)

            End If
        End If
        If Not String.IsNullOrEmpty(Me.iscrizionealbocertificatori) Then
            Dim IDAlboCertificatore = DAAnagrafica.EsisteAlboCertificatore(TERMOLOG.Strumenti.Programma.Nome_db(), Me.iscrizionealbocertificatori)
            If IDAlboCertificatore > 0 Then
                Me.IDAlboCertificatori = IDAlboCertificatore
            Else
                Me.IDAlboCertificatori = DAAnagrafica.InsertNewAlboCertificatore(TERMOLOG.Strumenti.Programma.Nome_db(), Me.iscrizionealbocertificatori)

            End If
        End If
    End Sub

    'gestisce l'inserimento di elementi dal cloud
    Public Shared Function Cloud_DownloadElementoSqlCE(ByVal NomeDB As String, ByVal Elemento As Strumenti.it.logical.www4.ElementoCommunity) As Boolean
        Try


            Dim ElementoClass As New clAnagrafica
            ' Keeps ReadXml from opening any file path found in the downloaded logo element.
            ElementoClass.pCaricaLogoDaFile = False
            Dim xmlFile As New XmlTextReader(New System.IO.StringReader(Elemento.Elemento))
            ' With no resolver, the reader does not fetch external resources referenced by the
            ' downloaded text.
            xmlFile.XmlResolver = Nothing
            Dim DAEsistente As DataRow
            Dim TestoRapprentante As Object
            ' Read positions the reader on the first node; ReadXml only proceeds when that node,
            ' or the content it moves to from an unnamed node, is the Anagrafica element.
            xmlFile.Read()
            ElementoClass.ReadXml(xmlFile)

            TestoRapprentante = IIf(ElementoClass.Impresa, ElementoClass.RagioneSociale, String.Format("{0} {1}", ElementoClass.Nome, ElementoClass.Cognome))

            'controllo che non sia mai stato scaricato
            DAEsistente = DAAnagrafica.EsisteGUID(NomeDB, ElementoClass.GUID)
            If Not DAEsistente Is Nothing Then
                ' The existing row's name is built the same way as TestoRapprentante, firm name or
                ' first and last name, from the local columns.
                Dim TestoElempresente = IIf(CBool(DAEsistente(clAnagrafica.PERCORSO_IMPRESA).ToString), DAEsistente("RagioneSociale"), String.Format("{0} {1}", DAEsistente("Nome"), DAEsistente("Cognome")))
                Dim DataModifica As Date = CDate(DAEsistente("DataModifica"))
                Dim frmCloud As New frmCloud_Azione(TestoElempresente, ElementoClass.DataModifica, DataModifica)
                If frmCloud.ShowDialog() = DialogResult.OK Then
                    If frmCloud.RadioButtonDuplica.Checked Then
                        ' Duplicating needs ID 0 so that WriteOnDBSqlce inserts, plus a fresh GUID
                        ' and Codice so that the copy does not collide with the original.
                        ElementoClass.ID = 0
                        ElementoClass.GUID = System.Guid.NewGuid.ToString
                        ElementoClass.Codice = "Anag_" + ElementoClass.GUID
                        ElementoClass.Nome = "Copia di " + ElementoClass.Nome
                        If ElementoClass.WriteOnDBSqlce(NomeDB, True) Then
                            MsgBox(My.Resources.Ho_aggiunto_l_elemento & TestoRapprentante & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Return (True)
                        Else
                            MsgBox(My.Resources.Non_sono_riuscito_ad_aggiunger & TestoRapprentante & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Return (False)
                        End If

                    ElseIf frmCloud.RadioButtonSovra.Checked Then
                        ' Reusing the local ID turns the save into an update of the existing row.
                        ElementoClass.ID = DAEsistente("IDAnagrafica")
                        If ElementoClass.WriteOnDBSqlce(NomeDB, True) Then
                            MsgBox(My.Resources.Ho_sovrascritto_l_elemento & TestoElempresente & My.Resources._dell_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Return (True)
                        Else
                            MsgBox(My.Resources.Non_sono_riuscito_ad_sovrascri & TestoElempresente & My.Resources._dell_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                            Return (False)

                        End If
                    End If
                End If
            Else
                ElementoClass.ID = 0
                If ElementoClass.WriteOnDBSqlce(NomeDB, True) Then
                    MsgBox(My.Resources.Ho_aggiunto_l_elemento & TestoRapprentante & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return (True)
                Else
                    MsgBox(My.Resources.Non_sono_riuscito_ad_aggiunger & TestoRapprentante & My.Resources._all_archivio, MsgBoxStyle.Information, My.Resources.Attenzione)
                    Return (False)
                End If
            End If
        Catch ex As Exception
            LogWriter.Log.WriteException(ex)
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Scans back from the end over the run of trailing digits and splits just before it. Example:
    ''' "Via Roma 12" stops at the space at index 8, giving via "Via Roma" and NCivico "12". "Via
    ''' Roma" and "Via Roma 12B" do not end in a digit, so they give the whole text and "". An
    ''' all-digit string finds no split and leaves both outputs as the caller set them.
    ''' </summary>
    Shared Sub Dividi_Via_NCivico(indirizzo As String, ByRef via As String, ByRef NCivico As String)
        On Error Resume Next
        Dim i As Integer
        If IsNumeric(indirizzo.Substring(indirizzo.Length - 1, 1)) Then
            For i = indirizzo.Length - 1 To 0 Step -1
                If Not IsNumeric(indirizzo.Substring(i, 1)) Then
                    'mi segno posizione e via
                    via = indirizzo.Substring(0, i)
                    NCivico = indirizzo.Substring(i + 1, indirizzo.Length - i - 1)
                    Exit Sub
                End If
            Next
        Else
            via = indirizzo
            NCivico = ""
        End If
    End Sub

    ''' <summary>
    ''' The studio flag wins over the firm flag. Example: ("Clienti", False, True) gives
    ''' "Impresa\Clienti", and ("", True, True) gives "Dati Studio".
    ''' </summary>
    Shared Function ComponiPercorso(percorsoRelativo As String, isStudio As Boolean, isImpresa As Boolean) As String
        Dim Percorso As String = String.Empty
        If isStudio Then
            Percorso = PERCORSO_STUDIO
        ElseIf isImpresa Then
            Percorso = PERCORSO_IMPRESA
        Else
            Percorso = PERCORSO_PERSONA
        End If
        If Not String.IsNullOrEmpty(percorsoRelativo) Then
            Percorso &= "\" & percorsoRelativo
        End If
        Return Percorso
    End Function

    ''' <summary>
    ''' Removes the first segment and its backslash. Example: "Impresa\Clienti\Roma" gives
    ''' "Clienti\Roma", while "Impresa" or an empty path gives "".
    ''' </summary>
    Shared Function ScomponiPercorso(percorso As String) As String
        If String.IsNullOrEmpty(percorso) Then Return String.Empty
        Dim temp() As String = percorso.Split("\")
        If temp.Length < 2 Then Return String.Empty
        Return percorso.Remove(0, percorso.IndexOf("\") + 1)
    End Function

    ''' <summary>
    ''' Loads every record and maps each suggestion text to its ID in listaAnagrafiche. Persons
    ''' appear as "Mario [Rossi]" when primaNome is True and as "Rossi [Mario]" otherwise. Under On
    ''' Error Resume Next a duplicate text makes Add fail and that entry is skipped, so the first
    ''' record with a given text keeps the key.
    ''' </summary>
    Shared Function elencaAnagrafichePerAutocomplete(ByVal primaNome As Boolean, ByRef listaAnagrafiche As Dictionary(Of String, Integer)) As System.Windows.Forms.AutoCompleteStringCollection
        On Error Resume Next
        Dim ListaAnagrafiche_Colllezione As clCollezione_Anagrafica
        Dim elem As clAnagrafica
        Dim StringaSuggerita As String

        ListaAnagrafiche_Colllezione = New clCollezione_Anagrafica()
        ListaAnagrafiche_Colllezione.RetrieveFromDbSqlce(False)



        listaAnagrafiche = New Dictionary(Of String, Integer)

        elencaAnagrafichePerAutocomplete = New AutoCompleteStringCollection

        For Each elem In ListaAnagrafiche_Colllezione

            If elem.Impresa Then
                StringaSuggerita = elem.RagioneSociale
                listaAnagrafiche.Add(StringaSuggerita, elem.ID)
            Else
                If primaNome Then
                    StringaSuggerita = elem.Nome + " [" + elem.Cognome + "]"
                Else
                    StringaSuggerita = elem.Cognome + " [" + elem.Nome + "]"
                End If
                listaAnagrafiche.Add(StringaSuggerita, elem.ID)
                elencaAnagrafichePerAutocomplete.Add(StringaSuggerita)
            End If
        Next elem
    End Function

    ''' <summary>
    ''' Joins street, ", CAP", city and "(province)", skipping empty parts; the house number is not
    ''' included. Example: "Via Roma", "00100", "Roma", "RM" give "Via Roma, 00100 Roma (RM)", and
    ''' an empty street leaves the result starting with ", ".
    ''' </summary>
    Public Function GetIndirizzo(studio As Boolean) As String
        Dim indirizzo As Text.StringBuilder = New Text.StringBuilder
        If studio Then
            indirizzo.Append(Me.indirizzo_studio)
            If cap_studio <> "" Then indirizzo.Append(", " + Me.cap_studio)
            If citta_studio <> "" Then indirizzo.Append(" " + Me.citta_studio)
            If prov_studio <> "" Then indirizzo.Append(" (" + Me.prov_studio + ")")
        Else
            indirizzo.Append(Me.indirizzo_abitazione)
            If cap_abitazione <> "" Then indirizzo.Append(", " + Me.cap_abitazione)
            If citta_abitazione <> "" Then indirizzo.Append(" " + Me.citta_abitazione)
            If prov_abitazione <> "" Then indirizzo.Append(" (" + Me.prov_abitazione + ")")
        End If
        Return indirizzo.ToString

    End Function

    ''' <summary>
    ''' Returns True when the data is incomplete and appends the messages to errore, after a "Dati
    ''' anagrafici" header when errore already holds text. An unsaved record (ID 0) only gets the
    ''' select message. Within this function the name Err refers to the local Boolean, not the VB
    ''' Err object.
    ''' </summary>
    Function Check(ByRef errore As String) As Boolean
        On Error Resume Next
        Dim mydati As Text.StringBuilder
        Dim Err As Boolean
        mydati = New Text.StringBuilder
        If errore Is Nothing Then errore = ""
        If Me.ID = 0 Then
            mydati.AppendLine(My.Resources.Selezionare_una_persona_o_impr)
            If errore <> "" Then
                errore = errore + vbNewLine + My.Resources.Dati_anagrafici + vbNewLine + mydati.ToString
            Else
                errore = mydati.ToString
            End If
            Return True
        End If
        If RagioneSociale = "" Then
            If Nome = "" Or Cognome = "" Then
                mydati.AppendLine(My.Resources.Il_nome_e_il_cognome_sono_nece)
                Err = True
            End If
            ' A person needs a first name, a surname and a tax code.
            If cf = "" Then
                mydati.AppendLine(My.Resources.Il_codice_fiscale_è_obbligator)
                Err = True
            End If

        Else
            If RagioneSociale = "" Then
                mydati.AppendLine(My.Resources.La_ragione_sociale_è_obbligato)
                Err = True
            End If
            ' A firm's VAT number must be exactly 11 numeric characters: "12345678901" passes,
            ' while "1234567890" or "1234567890A" fails.
            If piva = "" Then
                mydati.AppendLine(My.Resources.la_partita_IVA_è_obbligatoria)
                Err = True
            ElseIf piva.Length <> 11 OrElse Not IsNumeric(piva) Then
                mydati.AppendLine("La partita IVA deve essere composta da 11 caratteri numerici")
                Err = True
            End If

        End If

        If errore <> "" Then
            errore = errore + vbNewLine + My.Resources.Dati_anagrafici + vbNewLine + mydati.ToString
        Else
            errore = mydati.ToString
        End If
        Return Err
    End Function

    ''' <summary>
    ''' Example: RagioneSociale "Rossi Srl" with titolo "Ing." gives "Rossi Srl (Ing. Mario Rossi)".
    ''' Without a company name the result is "Ing. Mario Rossi", or "Mario Rossi" when titolo is
    ''' empty.
    ''' </summary>
    Public Overrides Function ToString() As String
        On Error Resume Next
        If RagioneSociale <> "" Then
            If titolo <> "" Then
                Return RagioneSociale + " (" + titolo + " " + Nome + " " + Cognome + ")"
            Else
                Return RagioneSociale + " (" + Nome + " " + Cognome + ")"
            End If
        Else
            If titolo <> "" Then
                Return titolo & " " & Nome & " " & Cognome
            Else
                Return Nome & " " & Cognome

            End If
        End If
    End Function


End Class
End Namespace
