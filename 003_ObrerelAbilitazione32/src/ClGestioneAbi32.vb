Imports Microsoft.Win32

''' <summary>
''' Licenza di un prodotto: chiave "Software\RalvaLin\SoftActivate_" &amp; prodotto in HKCU (licenza, fingerPrint),
''' convalidata dal server delle licenze con Soft_Activate.Valida.
''' </summary>
Public Class ClGestioneAbi32

    ''' <summary>Moduli: il bit (valore - 1) di moduliBin (byte 0 bit 0 = 1, ... byte 2 bit 5 = 22).</summary>
    Public Enum e_Moduli
        AbilitazioneZero = 0
        Certificatore = 1
        Progettista = 2
        Ponti = 3
        Solare = 4
        Diagnosi = 5
        Contabilizzazione = 6
        Estivo = 7
        Impianti = 8
        ComunitaEnergetiche = 9
        Lombardia = 10
        INAIL = 11
        RetiGas = 12
        Camini = 13
        CAM = 14
        DinamoOrario = 15
        PontiFEM = 16
        m_PontiFEM = 16
        PraticheEBonusFiscali = 17
        Green = 18
        PDC = 19
        PDCSmart = 20
        Antincendio = 21
        Acustica = 22
    End Enum

    Public Enum T_Abilitato
        NonAbilitato = 0
        Abilitato = 1
    End Enum

    Private ReadOnly prodotto As String
    Private ReadOnly verificaOnline As Boolean
    Private licenza As String = ""
    Private fingerPrint As String = ""
    Private datiUtente As New Dictionary(Of String, String)
    Private letto As Boolean

    Private Shared Function Chiave(ByVal prodotto As String) As String
        Return "Software\RalvaLin\SoftActivate_" & prodotto
    End Function

    ''' <summary>Aggiornamento della licenza in sospeso (valore "aggiornamento" = 1 nella chiave di Termolog): il programma deve rinnovarla online prima di aprirsi.</summary>
    Public Shared Function GetLicenzaInAggiornamento() As Boolean
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(Chiave("Termolog"), False)
            Return k IsNot Nothing AndAlso CStr(k.GetValue("aggiornamento", "0")) = "1"
        End Using
    End Function

    Public Sub New(ByVal prodotto As String, ByVal verificaOnline As Boolean)
        Me.prodotto = prodotto
        Me.verificaOnline = verificaOnline
    End Sub

    Friend Sub LeggiLicenza()
        letto = True
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(Chiave(prodotto), False)
            If k Is Nothing Then Exit Sub
            licenza = Trim(CStr(k.GetValue("licenza", "")))
            fingerPrint = Trim(CStr(k.GetValue("fingerPrint", "")))
            For Each nome As String In k.GetValueNames()
                datiUtente(nome) = CStr(k.GetValue(nome, ""))
            Next
        End Using
    End Sub

    Private Function Dato(ByVal nome As String) As String
        Dim v As String = ""
        datiUtente.TryGetValue(nome, v)
        Return If(v, "")
    End Function

    ''' <summary>Il registro ha una licenza per il prodotto (letta qui se non ancora letta); non dice che sia valida.</summary>
    Public ReadOnly Property EsisteAbilitazioneNelRegistry As Boolean
        Get
            If Not letto Then LeggiLicenza()
            Return licenza <> ""
        End Get
    End Property

    ''' <summary>Licenza ad attivazione software (legata all'impronta del computer) anziché a una chiave USB.</summary>
    Public ReadOnly Property SoftActivate As Boolean
        Get
            Return fingerPrint <> ""
        End Get
    End Property

    Public ReadOnly Property NecessitaChiaveHW As Boolean
        Get
            Return EsisteAbilitazioneNelRegistry AndAlso Not SoftActivate
        End Get
    End Property

    Public ReadOnly Property CodiceCliente As Integer
        Get
            Return CInt(Val(Dato("codiceCliente")))
        End Get
    End Property

    Public ReadOnly Property Soft_Codice As String
        Get
            Return licenza
        End Get
    End Property

    Public ReadOnly Property Soft_NSerie As String
        Get
            Return fingerPrint
        End Get
    End Property

    Public ReadOnly Property CodiceAbilitazione As String
        Get
            Return Dato("CodiceAbilitazione")
        End Get
    End Property

    Public ReadOnly Property NumeroSerieReg As String
        Get
            Return Dato("NumeroSerie")
        End Get
    End Property

    ''' <summary>Intestatario della licenza come registrato all'attivazione.</summary>
    Public Sub LeggiDatiUtente(ByRef ragioneSociale As String, ByRef rappresentante As String, ByRef indirizzo As String, ByRef capCitta As String, ByRef provincia As String, ByRef email As String, ByRef telefono As String)
        ragioneSociale = Dato("Nome")
        rappresentante = Dato("Rappresentante")
        indirizzo = Dato("Indirizzo")
        capCitta = Trim(Dato("Cap") & " " & Dato("Citta"))
        provincia = Dato("Provincia")
        email = Dato("email")
        telefono = Dato("Telefono")
    End Sub

    ''' <summary>
    ''' Dati del pacchetto confermati dal server delle licenze (versione, moduli, scadenza della manutenzione aaaaMMgg);
    ''' senza la conferma del server tutti zero.
    ''' </summary>
    Public Sub VersionePacchetto(ByRef suite As Long, ByRef funzioni As Long, ByRef versione As Long, ByRef manutenzione As Long, ByRef moduli1 As Long, ByRef moduli2 As Long)
        suite = 0 : funzioni = 0 : versione = 0 : manutenzione = 0 : moduli1 = 0 : moduli2 = 0
        If Not verificaOnline OrElse licenza = "" Then Exit Sub
        Dim r As cl_Record = Soft_Activate.Valida(fingerPrint, licenza, True)
        If r Is Nothing Then Exit Sub
        versione = r.versione
        manutenzione = CLng(r.scadenza.ToString("yyyyMMdd"))
        If r.moduliBin.Length > 0 Then moduli1 = r.moduliBin(0)
        If r.moduliBin.Length > 1 Then moduli2 = r.moduliBin(1)
    End Sub

    ''' <summary>
    ''' Libera la licenza di questo computer per attivarla su un altro: solo se il server la conferma, la toglie dal registro.
    ''' Restituisce "" se riuscito, altrimenti il motivo.
    ''' </summary>
    Public Function TrasferisciLicenza(ByVal prodotto As String, ByVal versione As Integer) As String
        Using k As RegistryKey = Registry.CurrentUser.OpenSubKey(Chiave(prodotto), True)
            If k Is Nothing Then Return "Nessuna licenza su questo computer"
            Dim r As cl_Record = Soft_Activate.Valida(CStr(k.GetValue("fingerPrint", "")), CStr(k.GetValue("licenza", "")), True)
            If r Is Nothing OrElse r.versione < versione Then Return "Il server delle licenze non ha confermato la licenza"
            k.DeleteValue("licenza", False)
        End Using
        licenza = ""
        Return ""
    End Function

    ''' <summary>Abilitato se il server conferma la licenza, la versione è almeno quella chiesta e il bit del modulo è acceso.</summary>
    Public Function Abilitato(ByVal modulo As e_Moduli, ByVal versione As Integer) As T_Abilitato
        If Not verificaOnline OrElse licenza = "" Then Return T_Abilitato.NonAbilitato
        Dim r As cl_Record = Soft_Activate.Valida(fingerPrint, licenza, True)
        If r Is Nothing OrElse r.versione < versione OrElse r.scadenza < Today Then Return T_Abilitato.NonAbilitato
        If modulo = 0 Then Return T_Abilitato.Abilitato
        If (modulo - 1) \ 8 >= r.moduliBin.Length OrElse (r.moduliBin((modulo - 1) \ 8) And (1 << ((modulo - 1) Mod 8))) = 0 Then Return T_Abilitato.NonAbilitato
        Return T_Abilitato.Abilitato
    End Function

End Class
