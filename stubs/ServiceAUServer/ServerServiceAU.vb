' Stand-in for the maker's web service ServiceAU (SOAP 1.1, document/literal): lists the update notes of a package from
' a folder (<cartella>/<pacchetto>.txt, one note a line: versione TAB data yyyy-MM-dd TAB modulo TAB abbonamento 0/1 TAB testo),
' counts the statistics and subscription checks it is sent, finds customer codes by e-mail (Anagrafica) and numbers the
' offer requests (Protocolli), whose page it serves at <prefix>offerta?n=N. Subscription data (GetCodCliNew) it never gives.
' The packages themselves are the files of the folder, served at <prefix>pacchetti/<nome>; the downloader's reports
' (RegistraAzione, RegistraTempi) are kept in Azioni and Tempi.
' Start: mono ServiceAUServer.exe [prefix] [cartella], default http://127.0.0.1:8733/wsautoupdate/ and ./aggiornamenti; on its
' input the office types "cliente <email> <codice>" to add a customer.
Imports System.Net
Imports WebServiceRalvaLin

Public Module ServerServiceAU

    Public Cartella As String = "aggiornamenti"
    Public ReadOnly Anagrafica As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Statistiche As New Dictionary(Of String, Integer)
    Public ReadOnly ControlliAbbonamento As New Dictionary(Of Integer, Integer)
    Public ReadOnly Protocolli As New List(Of String)
    Public ReadOnly Azioni As New List(Of String)
    Public ReadOnly Tempi As New List(Of String)
    Private Prefisso As String
    Private ReadOnly SOAP As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Private ReadOnly TIPI As XNamespace = "http://www.vendor.example/WsAutoUpdate/"

    Public Function Avvia(ByVal prefisso As String) As HttpListener
        ServerServiceAU.Prefisso = prefisso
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
        Dim pacchetto As String = c.Request.Url.AbsolutePath.Substring(New Uri(Prefisso).AbsolutePath.Length)
        If c.Request.HttpMethod = "GET" AndAlso pacchetto.StartsWith("pacchetti/") Then
            Dim file As String = IO.Path.Combine(Cartella, IO.Path.GetFileName(Uri.UnescapeDataString(pacchetto)))
            If IO.File.Exists(file) Then
                Dim dati As Byte() = IO.File.ReadAllBytes(file)
                c.Response.ContentType = "application/octet-stream"
                c.Response.ContentLength64 = dati.Length
                c.Response.OutputStream.Write(dati, 0, dati.Length)
            Else
                c.Response.StatusCode = 404
            End If
            c.Response.Close()
            Exit Sub
        ElseIf c.Request.HttpMethod <> "POST" Then
            Dim n As Integer
            Integer.TryParse(c.Request.QueryString("n"), n)
            SyncLock Protocolli
                corpo = New XElement("html", New XElement("body", New XElement("pre", If(n > 0 AndAlso n <= Protocolli.Count, Protocolli(n - 1), "offerta non trovata"))))
            End SyncLock
        Else
            Dim chiamata As XElement = XDocument.Load(c.Request.InputStream).Root.Element(SOAP + "Body").Elements().First()
            Dim p As Dictionary(Of String, String) = chiamata.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
            Dim ns As XNamespace = chiamata.Name.Namespace
            Dim uscita As New XElement(ns + (chiamata.Name.LocalName & "Response"))
            Try
                SyncLock Protocolli
                    Esegui(chiamata.Name.LocalName, p, ns, uscita)
                End SyncLock
            Catch ex As Exception
                c.Response.StatusCode = 500
                uscita = New XElement(SOAP + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            corpo = New XElement(SOAP + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SOAP), New XElement(SOAP + "Body", uscita))
        End If
        c.Response.ContentType = If(c.Request.HttpMethod = "POST", "text/xml; charset=utf-8", "text/html; charset=utf-8")
        Dim b As Byte() = Text.Encoding.UTF8.GetBytes(corpo.ToString(SaveOptions.DisableFormatting))
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    Private Sub Esegui(ByVal metodo As String, ByVal p As Dictionary(Of String, String), ByVal ns As XNamespace, ByVal uscita As XElement)
        Dim risultato As XName = ns + (metodo & "Result")
        Select Case metodo
            Case "GetListaAggiornamenti"
                Dim lista As New XElement(risultato)
                Dim file As String = IO.Path.Combine(Cartella, p("pacchetto") & ".txt")
                If IO.File.Exists(file) Then
                    Dim righe As String() = IO.File.ReadAllLines(file)
                    For i As Integer = 0 To righe.Length - 1
                        Dim c As String() = righe(i).Split(ControlChars.Tab)
                        If c.Length < 5 Then Continue For
                        lista.Add(New XElement(ns + "clAggiornamento", New XElement(TIPI + "id", i + 1), New XElement(TIPI + "Pacchetto", p("pacchetto")),
                                               New XElement(TIPI + "Modulo", c(2)), New XElement(TIPI + "Versione", c(0)), New XElement(TIPI + "Data", c(1) & "T00:00:00"),
                                               New XElement(TIPI + "TestoTXT", c(4)), New XElement(TIPI + "Posizione", i + 1), New XElement(TIPI + "Abbonamento", c(3) = "1")))
                    Next
                End If
                uscita.Add(lista)
            Case "GetCodCliFromAnagrafica"
                Dim codice As Integer
                Anagrafica.TryGetValue(clWS.Decritta(p("stringa")), codice)
                uscita.Add(New XElement(risultato, codice))
            Case "CreaProtocollo"
                Protocolli.Add(String.Join(vbLf, From k In {"CodiceCliente", "Pacchetto", "Tipo", "Moduli", "Licenza", "note"} Select k & ": " & If(p.ContainsKey(k), p(k), "")))
                uscita.Add(New XElement(risultato, Prefisso & "offerta?n=" & Protocolli.Count))
            Case "GetCodCliNew"
                uscita.Add(New XElement(ns + "Stringa", ""))
            Case "RegistraStatGeneraliTot"
                For Each s As String In p("StringaStat").Split(";"c).Where(Function(x) x <> "")
                    Statistiche(s) = If(Statistiche.ContainsKey(s), Statistiche(s), 0) + 1
                Next
                uscita.Add(New XElement(risultato, ""))
            Case "ContAb"
                Dim c As Integer = CInt(p("c"))
                ControlliAbbonamento(c) = If(ControlliAbbonamento.ContainsKey(c), ControlliAbbonamento(c), 0) + 1
            Case "RegistraAzione"
                Azioni.Add(String.Join(" ", p("Codice"), p("Esito"), p("Azione"), p("GUID")))
                uscita.Add(New XElement(risultato, "OK"), New XElement(ns + "GUID", p("GUID")))
            Case "RegistraTempi"
                Tempi.Add(String.Join(" ", p("GUID"), p("Ttot"), p("MByte"), p("Codice")))
                uscita.Add(New XElement(risultato))
            Case Else
                Throw New NotSupportedException(metodo)
        End Select
    End Sub

    Sub Main(ByVal args As String())
        Dim prefisso As String = If(args.Length > 0, args(0), "http://127.0.0.1:8733/wsautoupdate/")
        If args.Length > 1 Then Cartella = args(1)
        Avvia(prefisso)
        Console.WriteLine("ServiceAU (stand-in) su " & prefisso & ", aggiornamenti da " & IO.Path.GetFullPath(Cartella))
        Dim riga As String = Console.ReadLine()
        While riga IsNot Nothing
            Dim a As String() = riga.Split(" "c)
            If a.Length = 3 AndAlso a(0) = "cliente" Then SyncLock Protocolli : Anagrafica(a(1)) = CInt(a(2)) : End SyncLock
            riga = Console.ReadLine()
        End While
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
