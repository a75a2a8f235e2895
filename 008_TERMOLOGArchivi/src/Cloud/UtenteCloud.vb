' Wraps a user account held on two remote web services: one holds the registration record (name,
' address, profession), the other holds the public profile (nickname, picture, description) and
' event enrolment. ReadFromCloud, or the two-argument WriteOnCloud, stores encrypted copies of the
' e-mail and password, and every later service call sends them as credentials. The properties read
' and edit the two fetched records in memory. WriteOnCloud and RegistraNuovo send them back,
' registration record first and profile second. Every public method runs under On Error Resume
' Next, so failures surface as a False result, a default value or an errore text rather than as
' exceptions.
Imports TERMOLOG.Strumenti.it.logical
Namespace Cloud

    Public Class UtenteCloud
        ''' <summary>
        ''' Client for the registration service. InitWebService creates it lazily, so it stays
        ''' Nothing until the first method that needs it.
        ''' </summary>
        Private WSLogical As www2.ServiceLogical
        ''' <summary>
        ''' Registration record fetched by ReadFromCloud and edited through the personal-data
        ''' properties. Valido is the only member that checks it for Nothing; the other accessors
        ''' dereference it directly.
        ''' </summary>
        Private Utente As New www2.cl_utente
        ''' <summary>
        ''' Client for the profile and event service, created lazily in the same way as WSLogical.
        ''' </summary>
        Private WS As Strumenti.it.logical.www4.Service1
        ''' <summary>
        ''' Public profile record, read by ReadFromCloud and sent back through Utente_Set by both
        ''' WriteOnCloud and RegistraNuovo.
        ''' </summary>
        Private NickUtente As New Strumenti.it.logical.www4.Utente
        ''' <summary>
        ''' Encrypted credentials, set only by SettaLogin and sent with every service call.
        ''' ReadFromCloud or the two-argument WriteOnCloud must therefore run before the other cloud
        ''' methods are used.
        ''' </summary>
        Private EmailCrypt As String
        Private PasswordCrypt As String
        ''' <summary>
        ''' True only when a record is loaded and carries a positive id. A Nothing result from the
        ''' service gives False.
        ''' </summary>
        Public ReadOnly Property Valido() As Boolean
            Get
                Return (Not (Utente Is Nothing)) AndAlso (Utente.idUtente > 0)
            End Get
        End Property
        Public ReadOnly Property Email() As String
            Get
                Return Utente.email
            End Get
        End Property
        ''' <summary>
        ''' After ReadFromCloud this holds the password as typed, not its encrypted form.
        ''' </summary>
        Public ReadOnly Property Password() As String
            Get
                Return Utente.passWord
            End Get
        End Property
        Property Nome() As String
            Get
                Return Utente.Nome
            End Get
            Set(ByVal value As String)
                Utente.Nome = value
            End Set
        End Property
        Property Cognome() As String
            Get
                Return Utente.Cognome
            End Get
            Set(ByVal value As String)
                Utente.Cognome = value
            End Set
        End Property
        ''' <summary>
        ''' Joins the two parts with a single space even when one is empty: Nome "A" and an empty
        ''' Cognome give "A ".
        ''' </summary>
        Public ReadOnly Property NomeCognome() As String
            Get
                Return Me.Nome & " " & Me.Cognome
            End Get
        End Property
        Property Professione() As String
            Get
                Return Utente.professione
            End Get
            Set(ByVal value As String)
                Utente.professione = value
            End Set
        End Property
        Property Citta() As String
            Get
                Return Utente.Citta
            End Get
            Set(ByVal value As String)
                Utente.Citta = value
            End Set
        End Property
        Property CAP() As String
            Get
                Return Utente.CAP
            End Get
            Set(ByVal value As String)
                Utente.CAP = value
            End Set
        End Property
        Property Provincia() As String
            Get
                Return Utente.Provincia
            End Get
            Set(ByVal value As String)
                Utente.Provincia = value
            End Set
        End Property
        Property Indirizzo() As String
            Get
                Return Utente.Indirizzo
            End Get
            Set(ByVal value As String)
                Utente.Indirizzo = value
            End Set
        End Property
        Property Telefono() As String
            Get
                Return Utente.Telefono
            End Get
            Set(ByVal value As String)
                Utente.Telefono = value
            End Set
        End Property
        Property Fax() As String
            Get
                Return Utente.Fax
            End Get
            Set(ByVal value As String)
                Utente.Fax = value
            End Set
        End Property
        ''' <summary>
        ''' Sent only by RegistraNuovo; the WriteOnCloud update leaves it out.
        ''' </summary>
        Property Proviene() As String
            Get
                Return Utente.proviene
            End Get
            Set(ByVal value As String)
                Utente.proviene = value
            End Set
        End Property
        ''' <summary>
        ''' Sent only when a new user is registered; the update path ignores it.
        ''' </summary>
        Property RichiedeCd As Boolean = False

        ''''definizione nickname 
        Property NickName() As String
            Get
                Return NickUtente.NickName
            End Get
            Set(ByVal value As String)
                NickUtente.NickName = value
            End Set
        End Property
        Property Immagine() As String
            Get
                Return NickUtente.Immagine
            End Get
            Set(ByVal value As String)
                NickUtente.Immagine = value
            End Set
        End Property
        ''' <summary>
        ''' Converts between an Image and the string kept in Immagine using Strumenti.Immagini. An
        ''' empty string means no picture in both directions, so setting Nothing clears the picture.
        ''' </summary>
        Property Image() As Image
            Get
                If String.IsNullOrEmpty(Immagine) Then Return Nothing
                Return Strumenti.Immagini.DecodeImage(Me.Immagine)
            End Get
            Set(ByVal value As Image)
                If value Is Nothing Then
                    Immagine = String.Empty
                    Exit Property
                End If
                Immagine = Strumenti.Immagini.EncodeImage(value)
            End Set
        End Property
        Property Descrizione() As String
            Get
                Return NickUtente.Descrizione
            End Get
            Set(ByVal value As String)
                NickUtente.Descrizione = value
            End Set
        End Property

        ''' <summary>
        ''' Prefers the nickname and falls back to the full name, so a user without a profile
        ''' nickname still shows as name and surname.
        ''' </summary>
        Overrides Function ToString() As String
            On Error Resume Next
            If String.IsNullOrEmpty(Me.NickName) Then
                Return Me.NomeCognome
            Else
                Return Me.NickName
            End If
        End Function

        ''' <summary>
        ''' Encrypts both values with the shared helper. If encryption throws, the previously stored
        ''' encrypted values stay in place.
        ''' </summary>
        Private Sub SettaLogin(email As String, pwd As String)
            On Error Resume Next
            EmailCrypt = WebServiceRalvaLin.clWS.Crittografa(email)
            PasswordCrypt = WebServiceRalvaLin.clWS.Crittografa(pwd)


        End Sub
        ''' <summary>
        ''' Creates each client only once but reassigns its proxy on every call, so a changed proxy
        ''' setting takes effect on the next request.
        ''' </summary>
        Private Sub InitWebService()
            On Error Resume Next
            If WSLogical Is Nothing Then WSLogical = New Strumenti.it.logical.www2.ServiceLogical
            WSLogical.Proxy = Strumenti.Abilitazione.Cloud_GetProxy
            If WS Is Nothing Then WS = New Strumenti.it.logical.www4.Service1
            WS.Proxy = Strumenti.Abilitazione.Cloud_GetProxy
        End Sub

        ''' <summary>
        ''' Loads both records for the given credentials and returns Valido. With no connection it
        ''' returns False at once, before the stored credentials are changed.
        ''' </summary>
        Public Function ReadFromCloud(email As String, pwd As String) As Boolean
            On Error Resume Next
            If Not WebServiceRalvaLin.clWS.SonoConnesso Then Return False
            SettaLogin(email, pwd)
            InitWebService()
            ' The service result replaces this empty record. If that call throws, Resume Next
            ' leaves the empty record in place rather than the previous user's data.
            Utente = New www2.cl_utente
            Utente = WSLogical.ottieni_info_dettagliate_utente(EmailCrypt, PasswordCrypt)
            If Utente IsNot Nothing Then
                ' NON DEVE ESSERE CRITTOGRAFATA (altrimenti non valida le info)
                Utente.passWord = pwd
            End If
            NickUtente = WS.Utente_Get(EmailCrypt, PasswordCrypt)
            ' The service's placeholder description is compared case-insensitively and cleared, so
            ' the profile shows an empty description instead of the stock text.
            If (NickUtente IsNot Nothing) AndAlso (NickUtente.Descrizione.ToLower() = "Utente non caratterizzato".ToLower()) Then NickUtente.Descrizione = ""
            Return Me.Valido
        End Function
        ''' <summary>
        ''' Sends the edited registration fields, each encrypted, and then the profile; the profile
        ''' is not sent when the first step fails. Success requires both that no exception occurred
        ''' and that errore is empty; the service fills errore through the ByRef argument.
        ''' </summary>
        Public Function WriteOnCloud(Optional ByRef errore As String = "") As Boolean
            On Error Resume Next
            If Not WebServiceRalvaLin.clWS.SonoConnesso Then errore = My.Resources.Connessiona_ad_internet_mancan : Return False
            InitWebService()
            WSLogical.Modifica_Utente_REGISTRATI(EmailCrypt, PasswordCrypt,
                                                  WebServiceRalvaLin.clWS.Crittografa(Nome),
                                                  WebServiceRalvaLin.clWS.Crittografa(Cognome),
                                                  WebServiceRalvaLin.clWS.Crittografa(Indirizzo),
                                                  WebServiceRalvaLin.clWS.Crittografa(Citta),
                                                  WebServiceRalvaLin.clWS.Crittografa(CAP),
                                                  WebServiceRalvaLin.clWS.Crittografa(Provincia),
                                                  WebServiceRalvaLin.clWS.Crittografa(Telefono),
                                                  WebServiceRalvaLin.clWS.Crittografa(Fax),
                                                  WebServiceRalvaLin.clWS.Crittografa(Professione),
                                                  errore)
            ' Resume Next swallows exceptions, so Err is checked right after each remote call and
            ' turned into an error text.
            If Err.Number <> 0 Then errore = Err.Description : Return False
            If Not String.IsNullOrEmpty(errore) Then
                Return False
            End If
            ' Utente_Set reports failure by returning a non-empty message, which becomes errore
            ' directly.
            errore = WS.Utente_Set(EmailCrypt, PasswordCrypt, NickUtente)
            If Err.Number <> 0 Then errore = Err.Description : Return False
            If Not String.IsNullOrEmpty(errore) Then
                Return False
            End If
            Return True
        End Function
        ''' <summary>
        ''' Switches the stored credentials to the given pair before the update, so the update is
        ''' sent with them. The plain values are also copied into the loaded record.
        ''' </summary>
        Public Function WriteOnCloud(email As String, pwd As String, Optional ByRef errore As String = "") As Boolean
            On Error Resume Next
            SettaLogin(email, pwd)
            If Utente IsNot Nothing Then
                Utente.email = email
                Utente.passWord = pwd
            End If
            Return WriteOnCloud(errore)
        End Function
        ''' <summary>
        ''' Asks whether the encrypted e-mail is already registered. No connection check is made,
        ''' and any exception ends the function with the default value False.
        ''' </summary>
        Public Function EsisteEmail() As Boolean
            On Error Resume Next
            InitWebService()
            Return WSLogical.Esiste_Username_REGISTRATI(EmailCrypt)
        End Function

        ''' <summary>
        ''' Same two-step flow as WriteOnCloud, but it creates the account and also sends Proviene
        ''' and RichiedeCd. The credentials come from the last SettaLogin call, so ReadFromCloud or
        ''' the two-argument WriteOnCloud must have run first.
        ''' </summary>
        Public Function RegistraNuovo(Optional ByRef errore As String = "") As Boolean
            On Error Resume Next
            If Not WebServiceRalvaLin.clWS.SonoConnesso Then errore = My.Resources.Connessiona_ad_internet_mancan : Return False
            InitWebService()
            WSLogical.Nuovo_Utente_REGISTRATI(EmailCrypt, PasswordCrypt,
                                              WebServiceRalvaLin.clWS.Crittografa(Nome),
                                              WebServiceRalvaLin.clWS.Crittografa(Cognome),
                                              WebServiceRalvaLin.clWS.Crittografa(Indirizzo),
                                              WebServiceRalvaLin.clWS.Crittografa(Citta),
                                              WebServiceRalvaLin.clWS.Crittografa(CAP),
                                              WebServiceRalvaLin.clWS.Crittografa(Provincia),
                                              WebServiceRalvaLin.clWS.Crittografa(Telefono),
                                              WebServiceRalvaLin.clWS.Crittografa(Fax),
                                              WebServiceRalvaLin.clWS.Crittografa(Professione),
                                              WebServiceRalvaLin.clWS.Crittografa(Proviene),
                                              RichiedeCd,
                                              errore)
            If Err.Number <> 0 Then errore = Err.Description : Return False
            If Not String.IsNullOrEmpty(errore) Then
                Return False
            End If
            errore = WS.Utente_Set(EmailCrypt, PasswordCrypt, NickUtente)
            If Err.Number <> 0 Then errore = Err.Description : Return False
            If Not String.IsNullOrEmpty(errore) Then
                Return False
            End If
            Return True
        End Function
        Public Sub RegistraPresenza(idEvento As Integer)
            On Error Resume Next
            InitWebService()
            ' Fire-and-forget: the outcome of the asynchronous call is never observed, and no
            ' connection check is made.
            WS.RegistraPresenzaPartcipanteAsync(EmailCrypt, PasswordCrypt, idEvento)
        End Sub
        ''' <summary>
        ''' Enrols the user in an event, sending the local IPv4 address, the client code and the
        ''' fixed tag "TRM". The reply is a numeric string: "1" returns True, "-1" gives the
        ''' service-unavailable message, and any other number, such as "0", gives the generic
        ''' problem message.
        ''' </summary>
        Public Function RegistraIscrizione(idEvento As Integer, Optional ByRef errore As String = "") As Boolean
            On Error Resume Next
            If Not WebServiceRalvaLin.clWS.SonoConnesso Then errore = My.Resources.Connessiona_ad_internet_mancan : Return False
            InitWebService()
            Dim ipAddress As String = Strumenti.Sistema.GetIPv4Address

            Dim response As String = WS.IscriviUtente(EmailCrypt, PasswordCrypt, CStr(Strumenti.Abilitazione.CodiceCliente), ipAddress, idEvento, "TRM")
            Select Case CInt(response)
                Case -1
                    errore = My.Resources.In_questo_momento_il_servizio_ & vbCr & My.Resources.Ci_scusiamo_per_il_disagio_e_t & vbCr & My.Resources.Se_il_problema_persiste_contat
                    Return False
                Case 1
                    Return True
                Case Else
                    errore = My.Resources.Si_è_verificato_un_problema_du & vbCr & My.Resources.Ci_scusiamo_per_il_disagio_e_t & vbCr & My.Resources.Se_il_problema_persiste_contat
                    Return False
            End Select

        End Function
    End Class
End Namespace
