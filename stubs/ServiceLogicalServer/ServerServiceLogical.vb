' Stand-in for the maker's web service ServiceLogical (SOAP 1.1, document/literal, texts ciphered with clWS.Crittografa):
' keeps registered users, program trials (30 days), call-back requests and the mail it would send (Posta), in memory.
' Start: mono ServiceLogicalServer.exe [prefix], default http://127.0.0.1:8732/ws/ (the client's setting points there).
Imports System.Net
Imports WebServiceRalvaLin

Public Module ServerServiceLogical

    Private Class Prova
        Public Seriale As String
        Public Inizio As Date = Today
        Public Giorni As Integer = 30
        Public UltimoAvvio As Date
    End Class

    Public ReadOnly Utenti As New Dictionary(Of String, Dictionary(Of String, String))(StringComparer.OrdinalIgnoreCase)
    Private ReadOnly Prove As New Dictionary(Of String, Prova)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Posta As New List(Of String)
    Public ReadOnly Richiami As New List(Of String)
    Private ReadOnly NS As XNamespace = "http://www.vendor.example/ws/"
    Private ReadOnly SOAP As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"

    Public Function Avvia(ByVal prefisso As String) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add(prefisso)
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          While l.IsListening
                                              Try
                                                  Rispondi(l.GetContext())
                                              Catch
                                              End Try
                                          End While
                                      End Sub) With {.IsBackground = True}
        t.Start()
        Return l
    End Function

    Private Sub Rispondi(ByVal c As HttpListenerContext)
        Dim corpo As XElement
        If c.Request.HttpMethod <> "POST" Then
            corpo = New XElement("ServiceLogical")
        Else
            Dim chiamata As XElement = XDocument.Load(c.Request.InputStream).Root.Element(SOAP + "Body").Elements().First()
            Dim p As Dictionary(Of String, String) = chiamata.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
            Dim metodo As String = chiamata.Name.LocalName
            Dim uscita As New XElement(NS + (metodo & "Response"))
            Try
                SyncLock Utenti
                    Dim ris As Object = Esegui(metodo, p, uscita)
                    If ris IsNot Nothing Then uscita.AddFirst(New XElement(NS + (metodo & "Result"), If(TypeOf ris Is Boolean, XmlConvert.ToString(CBool(ris)), ris.ToString())))
                End SyncLock
            Catch ex As Exception
                c.Response.StatusCode = 500
                uscita = New XElement(SOAP + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            corpo = New XElement(SOAP + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SOAP), New XElement(SOAP + "Body", uscita))
        End If
        c.Response.ContentType = "text/xml; charset=utf-8"
        Dim b As Byte() = Text.Encoding.UTF8.GetBytes(corpo.ToString(SaveOptions.DisableFormatting))
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    Private Function Esegui(ByVal metodo As String, ByVal p As Dictionary(Of String, String), ByVal uscita As XElement) As Object
        Dim D As Func(Of String, String) = Function(k) If(p.ContainsKey(k), clWS.Decritta(p(k)), "")
        Dim email As String = D("email")
        Dim programma As String = D("programma")
        Dim u As Dictionary(Of String, String) = Nothing
        Utenti.TryGetValue(email, u)
        Dim okPw As Boolean = u IsNot Nothing AndAlso u("password") = D("password")
        Dim prova As Prova = Nothing
        Prove.TryGetValue(email & "|" & programma, prova)
        Select Case metodo
            Case "Esiste_Username_REGISTRATI"
                Return u IsNot Nothing
            Case "Esistono_Username_PW_REGISTRATI"
                Return okPw
            Case "Get_ID_Utente"
                Return If(okPw, Utenti.Keys.ToList().IndexOf(email) + 1, 0)
            Case "Nuovo_Utente_REGISTRATI"
                If u IsNot Nothing Then Return False
                u = New Dictionary(Of String, String) From {{"nospam", "1"}}
                For Each k As String In {"password", "nome", "cognome", "indirizzo", "citta", "cap", "provincia", "telefono", "fax", "professione", "proviene"}
                    u(k) = D(k)
                Next
                Utenti(email) = u
                Posta.Add(email & ": conferma la registrazione")
                uscita.Add(New XElement(NS + "pwRestituita", p("password")))
                Return True
            Case "haNospam"
                Return okPw AndAlso u("nospam") = "1"
            Case "ScriviNoSpam"
                If okPw Then u("nospam") = "0"
                Return okPw
            Case "InviaEmailPasswordDimenticata"
                If u IsNot Nothing Then Posta.Add(email & ": la tua password è " & u("password"))
                Return u IsNot Nothing
            Case "Esiste_Username_E_Programma_ABI_ONLINE_NEW", "Controllo_SeHai_Confermato_Email_ABI_ONLINE_NEW"
                Return prova IsNot Nothing
            Case "Verificato_CodiceHardWare"
                Return prova IsNot Nothing AndAlso prova.Seriale = D("seriale")
            Case "Stato_Programma_ABI_ONLINE_NEW"
                Return clWS.Crittografa(If(prova IsNot Nothing AndAlso Today < prova.Inizio.AddDays(prova.Giorni), "inprova", "scaduto"))
            Case "Aggiorna_Dopo_Avvio_ABI_ONLINE_NEW"
                If prova IsNot Nothing Then prova.UltimoAvvio = Now
                Return prova IsNot Nothing
            Case "Aggiorna_Seriale_ABI_ONLINE_NEW"
                If prova IsNot Nothing Then prova.Seriale = D("seriale")
                Return prova IsNot Nothing
            Case "Esiste_Seriale_E_Programma_ABI_ONLINE_NEW_2019_2"
                Return Prove.Any(Function(kv) kv.Key.EndsWith("|" & programma, StringComparison.OrdinalIgnoreCase) AndAlso kv.Value.Seriale = D("seriale"))
            Case "Nuovo_Utente_ABI_ONLINE_NEW_Fast"
                If u Is Nothing OrElse prova IsNot Nothing Then Return False
                Prove(email & "|" & programma) = New Prova With {.Seriale = D("seriale")}
                Return True
            Case "inviaEmail_AttivazioneProva"
                If okPw Then Posta.Add(email & ": attiva la prova di " & programma)
                Return okPw
            Case "GGMancanti"
                Return If(prova Is Nothing, 0, Math.Max(0, (prova.Inizio.AddDays(prova.Giorni) - Today).Days))
            Case "GGTotali"
                Return If(prova Is Nothing, 0, prova.Giorni)
            Case "inviaEmailCouponNew"
                Posta.Add(email & ": il tuo codice sconto è " & D("coupon"))
                Return True
            Case "AggiungiRichiama"
                Dim errore As String = If(D("telefono") = "", "numero di telefono mancante", "")
                If errore = "" Then Richiami.Add(String.Join(";", email, D("telefono"), D("tipo"), D("codiceCliente"), programma, p("fingerprint")))
                uscita.Add(New XElement(NS + "fingerprint", errore))
                Return Nothing
        End Select
        Throw New NotSupportedException(metodo)
    End Function

    Sub Main(ByVal args As String())
        Dim prefisso As String = If(args.Length > 0, args(0), "http://127.0.0.1:8732/ws/")
        Avvia(prefisso)
        Console.WriteLine("ServiceLogical (stand-in) su " & prefisso)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
