' Stand-in for the maker's cloud web service Service1 (SOAP 1.1, document/literal, codes ciphered with clWS.Crittografa):
' keeps the support tickets it is sent, the send codes the support desk authorised (Token, "cliente|codice" -> used) and
' marks them used, the days the desk is closed (Chiusure) and the customers' e-mail (Clienti), in memory.
' Start: mono ServiceCloudServer.exe [prefix], default http://127.0.0.1:8734/wscloud/; on its input the desk types
' "token <cliente> <codice>", "chiuso <yyyy-MM-dd> <motivo>" or "cliente <codice> <email>".
Imports System.Net
Imports WebServiceRalvaLin

Public Module ServerServiceCloud

    Public ReadOnly Tickets As New List(Of Dictionary(Of String, String))
    Public ReadOnly Token As New Dictionary(Of String, Boolean)(StringComparer.OrdinalIgnoreCase)
    Public ReadOnly Chiusure As New Dictionary(Of Date, String)
    Public ReadOnly Clienti As New Dictionary(Of String, String)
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
        Dim uscita As XElement
        If c.Request.HttpMethod <> "POST" Then
            uscita = New XElement("Service1")
        Else
            Dim chiamata As XElement = XDocument.Load(c.Request.InputStream).Root.Element(SOAP + "Body").Elements().First()
            Dim p As Dictionary(Of String, String) = chiamata.Elements().ToDictionary(Function(e) e.Name.LocalName, Function(e) e.Value)
            Dim ns As XNamespace = chiamata.Name.Namespace
            uscita = New XElement(ns + (chiamata.Name.LocalName & "Response"))
            Try
                SyncLock Tickets
                    For Each v As KeyValuePair(Of String, Object) In Esegui(chiamata.Name.LocalName, p)
                        uscita.Add(New XElement(ns + If(v.Key = "", chiamata.Name.LocalName & "Result", v.Key), If(TypeOf v.Value Is Date, XmlConvert.ToString(CDate(v.Value), XmlDateTimeSerializationMode.Unspecified), v.Value)))
                    Next
                End SyncLock
            Catch ex As Exception
                c.Response.StatusCode = 500
                uscita = New XElement(SOAP + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
            End Try
            uscita = New XElement(SOAP + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", SOAP), New XElement(SOAP + "Body", uscita))
        End If
        c.Response.ContentType = "text/xml; charset=utf-8"
        Dim b As Byte() = Text.Encoding.UTF8.GetBytes(uscita.ToString(SaveOptions.DisableFormatting))
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    ' The result ("") and the ByRef values, in the order the operation sends them back.
    Private Function Esegui(ByVal metodo As String, ByVal p As Dictionary(Of String, String)) As Dictionary(Of String, Object)
        Dim chiave As String = If(p.ContainsKey("token"), clWS.Decritta(p("codicecliente")) & "|" & clWS.Decritta(p("token")), "")
        Dim usato As Boolean
        Dim presente As Boolean = Token.TryGetValue(chiave, usato)
        Select Case metodo
            Case "getETS"
                Dim email As String = Nothing
                Return New Dictionary(Of String, Object) From {{"", If(Clienti.TryGetValue(clWS.Decritta(p("cc")), email), clWS.Crittografa(email), "")}}
            Case "insertTicket"
                Tickets.Add(p)
                Return New Dictionary(Of String, Object) From {{"", Tickets.Count}}
            Case "testaToken"
                Return New Dictionary(Of String, Object) From {{"", presente AndAlso Not usato}, {"usato", presente AndAlso usato}, {"nonpresente", Not presente}}
            Case "setToken"
                If presente Then Token(chiave) = True
                Return New Dictionary(Of String, Object) From {{"", presente AndAlso Not usato}}
            Case "getTicketAllowed"
                Dim giorno As Date = Today
                While Chiusure.ContainsKey(giorno)
                    giorno = giorno.AddDays(1)
                End While
                Return New Dictionary(Of String, Object) From {{"", giorno = Today}, {"prossimaApertura", giorno}, {"motivo", If(Chiusure.ContainsKey(Today), Chiusure(Today), "")}}
        End Select
        Throw New NotSupportedException(metodo)
    End Function

    Sub Main(ByVal args As String())
        Dim prefisso As String = If(args.Length > 0, args(0), "http://127.0.0.1:8734/wscloud/")
        Avvia(prefisso)
        Console.WriteLine("Service1 cloud (stand-in) su " & prefisso)
        Dim riga As String = Console.ReadLine()
        While riga IsNot Nothing
            Dim a As String() = riga.Split(New Char() {" "c}, 3)
            SyncLock Tickets
                If a.Length = 3 AndAlso a(0) = "token" Then Token(a(1) & "|" & a(2)) = False
                If a.Length = 3 AndAlso a(0) = "chiuso" Then Chiusure(Date.Parse(a(1))) = a(2)
                If a.Length = 3 AndAlso a(0) = "cliente" Then Clienti(a(1)) = a(2)
            End SyncLock
            riga = Console.ReadLine()
        End While
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
