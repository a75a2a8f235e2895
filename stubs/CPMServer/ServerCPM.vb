' Stand-in for the STR Team System cloud (Computi in Cloud / CPM) that the maker's client (LOGICAL_STR_TeamSystem) asks,
' on this machine: it checks logins against its users, gives their price lists and items, keeps projects and estimates
' written by jobs (items priced from the price lists, quantities from the measures, grouping items and WBS elements made
' as they are named) and works out totals and the summary by WBS element. In memory.
' Protocol: POST <prefix><operation> with {"Sessione": "...", "Argomenti": [...]}, answer the result as JSON;
' a refused login or session gives 401.
' Start: mono CPMServer.exe [prefix], default http://127.0.0.1:8735/cpm/; on its input the desk types
' "utente <licenza> <utente> <password>" or "listino <file.json>" ({"Catalogo": {...}, "Voci": [...]}),
' or "mite <messaggio>" to make the MITE summary jobs fail with that message ("mite" alone ends it).
Imports System.Globalization
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports LOGICAL_STR_TeamSystem.CPM
Imports LOGICAL_STR_TeamSystem.CPM.Classi
Imports LOGICAL_STR_TeamSystem.CPM.JSON

Public Module ServerCPM

    Public ReadOnly Utenti As New List(Of Utente)
    Public ReadOnly Listini As New Cataloghi
    Public ReadOnly Voci As New Dictionary(Of String, Prodotti)
    Public ReadOnly Progetti As New List(Of Commessa)
    Private ReadOnly Sessioni As New Dictionary(Of String, Utente)
    Private ReadOnly Jobs As New Dictionary(Of String, JobState)
    Private ReadOnly itIT As New CultureInfo("it-IT")
    ' When set, the MITE summary job fails with this message and no result.
    Public ErroreMiTE As String

    Public Function Avvia(ByVal prefisso As String) As HttpListener
        Dim l As New HttpListener()
        l.Prefixes.Add(prefisso)
        l.Start()
        Dim t As New Threading.Thread(Sub()
                                          While l.IsListening
                                              Try
                                                  Rispondi(l.GetContext(), prefisso)
                                              Catch
                                              End Try
                                          End While
                                      End Sub) With {.IsBackground = True}
        t.Start()
        Return l
    End Function

    Public Sub AggiungiListino(ByVal listino As Catalogo, ByVal voci As Prodotti)
        SyncLock Utenti
            Listini.Add(listino)
            ServerCPM.Voci(listino.ID) = voci
        End SyncLock
    End Sub

    Private Sub Rispondi(ByVal c As HttpListenerContext, ByVal prefisso As String)
        Dim risposta As String
        Try
            Dim richiesta As JObject
            Using r As New IO.StreamReader(c.Request.InputStream, Text.Encoding.UTF8)
                richiesta = JObject.Parse(r.ReadToEnd())
            End Using
            Dim operazione As String = c.Request.Url.AbsolutePath.Substring(New Uri(prefisso).AbsolutePath.Length)
            SyncLock Utenti
                risposta = JsonConvert.SerializeObject(Esegui(operazione, CStr(richiesta("Sessione")), CType(richiesta("Argomenti"), JArray)))
            End SyncLock
        Catch ex As UnauthorizedAccessException
            c.Response.StatusCode = 401
            risposta = JsonConvert.SerializeObject(ex.Message)
        Catch ex As Exception
            c.Response.StatusCode = 500
            risposta = JsonConvert.SerializeObject(ex.Message)
        End Try
        c.Response.ContentType = "application/json; charset=utf-8"
        Dim b As Byte() = Text.Encoding.UTF8.GetBytes(risposta)
        c.Response.OutputStream.Write(b, 0, b.Length)
        c.Response.Close()
    End Sub

    Private Function Esegui(ByVal op As String, ByVal sessione As String, ByVal a As JArray) As Object
        If op = "Login" Then
            Dim u As Utente = Utenti.Find(Function(x) x.Licenza = CInt(a(0)) AndAlso x.Username = CStr(a(1)) AndAlso x.Password = CStr(a(2)))
            If u Is Nothing Then Throw New UnauthorizedAccessException("Credenziali non valide")
            Dim s As String = Guid.NewGuid.ToString("N")
            Sessioni(s) = u
            Return s
        End If
        Dim utente As Utente = Nothing
        If sessione Is Nothing OrElse Not Sessioni.TryGetValue(sessione, utente) Then Throw New UnauthorizedAccessException("Sessione non valida")
        Dim commesse As List(Of Commessa) = Progetti.FindAll(Function(x) x.Azienda = utente.Azienda)
        Select Case op
            Case "GetUserInfo" : Return New UserInfo With {.UserName = utente.Username, .CompanyId = utente.Azienda}
            Case "GetAziende"
                Dim az As New CompanysJSON
                az.Aziende.Add(New CompanysJSON.Company With {.CompanyId = utente.Azienda, .MnemonicId = "AZ" & utente.Azienda})
                Return az
            Case "Listini" : Return Listini
            Case "VociListino"
                Dim testo As String = CStr(a(2))
                Dim v As Prodotti = Nothing
                If Not Voci.TryGetValue(CStr(a(0)), v) Then Return New Prodotti
                Dim r As New Prodotti
                If testo Is Nothing Then
                    r.AddRange(v.Where(Function(x) String.IsNullOrEmpty(x.Padre)))
                Else
                    r.AddRange(v.Where(Function(x) (x.Codice & " " & x.Descrizione).IndexOf(testo, StringComparison.OrdinalIgnoreCase) >= 0))
                End If
                Return r
            Case "Figli"
                Dim r As New Prodotti
                For Each v As Prodotti In Voci.Values
                    r.AddRange(v.Where(Function(x) x.Padre = CStr(a(0))))
                Next
                Return r
            Case "GetProgetti"
                Dim r As New ProjectsJSON
                r.Progetti.AddRange(commesse.Select(Function(x) x.Progetto))
                Return r
            Case "GetPreventivi"
                Dim r As New EstimatesJSON
                For Each x As Commessa In commesse.Where(Function(y) y.Progetto.ProjectId = CStr(a(0)))
                    r.Preventivi = r.Preventivi.Concat(x.Preventivi.Select(Function(p) p.Preventivo)).ToArray()
                Next
                Return r
            Case "GetEstimateProduct" : Return Preventivo(commesse, CStr(a(1))).Contenuto
            Case "GetTotalePreventivo" : Return New EstimateMeasurementAmount With {.EstimateMeasurement_BaseAmount = Preventivo(commesse, CStr(a(0))).Totale()}
            Case "GetEstimateMeasure"
                For Each x As Commessa In commesse
                    For Each p As PreventivoCloud In x.Preventivi
                        Dim m As EstimatesProductJSON.Misura = p.Contenuto.MisurePreventivo.Find(Function(y) y.EstimateMeasurementId = CStr(a(0)))
                        If m Is Nothing Then Continue For
                        Dim r As New EstimatesMeasureJSON
                        For Each s As Measure In m.Measures
                            r.MisureVoce.Add(New EstimatesMeasureJSON.MisuraVoce With {.SimilarPartsFormula = s.SimilarPart, .DepthFormula = s.Depth, .HeightFormula = s.Height, .LengthFormula = s.Length})
                        Next
                        Return r
                    Next
                Next
                Throw New KeyNotFoundException("Misura non trovata")
            Case "GetRaggruppatori" : Return Commessa(commesse, CStr(a(0))).Gruppi
            Case "getWBSdiProgetto" : Return Commessa(commesse, CStr(a(0))).WBS
            Case "GetItemsRaggruppatore", "CreateItemRaggruppatoreOneShot", "RenameRaggruppatore"
                Dim x As Commessa = commesse.Find(Function(y) y.Gruppi.Values.Exists(Function(g) g.GroupId = CStr(a(0))))
                If x Is Nothing Then Return Nothing
                Dim g0 As ProjectGroups.ProjectGroup = x.Gruppi.Values.Find(Function(g) g.GroupId = CStr(a(0)))
                If op = "RenameRaggruppatore" Then
                    g0.Description = CStr(a(1))
                    Return True
                End If
                Dim r As New CustomPropertiesJSON
                If op = "GetItemsRaggruppatore" Then
                    r.Values.CustomProperty.Values.AddRange(x.Voci.Where(Function(v) v.GroupId = g0.GroupId))
                Else
                    r.Values.CustomProperty.Values.Add(x.Voce(g0.MnemonicId, CStr(a(1)), CStr(a(2))))
                End If
                Return r
            Case "SendPreventivo"
                Dim s As New JobState With {.JobId = Guid.NewGuid.ToString}
                Try
                    Scrivi(utente, a(0).ToObject(Of Job)())
                    s.Completed = True
                    s.ProgressPercentage = 100
                    s.Description = "Completato"
                Catch ex As Exception
                    s.Message = ex.Message
                End Try
                Jobs(s.JobId) = s
                Return s
            Case "CheckJobState" : Return If(Jobs.ContainsKey(CStr(a(0))), Jobs(CStr(a(0))), Nothing)
            Case "istantiateDocument"
                Dim p As PreventivoCloud = Preventivo(commesse, CStr(a(0)))
                Dim d As New DocumentJSON
                d.Values.Document.Values.Add(New DocumentJSON.Documento)
                d.Values.Document.Values(0).Data.Value = JsonConvert.SerializeObject(New With {.DocumentId = CStr(a(1)), .EstimateId = p.Preventivo.EstimateId, .IsMiTECalculation = False, .IsSafetyBurden = False}, Formatting.Indented)
                Return d
            Case "EstimateCustomPropertiesSummaryReport"
                If ErroreMiTE IsNot Nothing Then
                    Dim fallito As New JobState With {.JobId = Guid.NewGuid.ToString, .Message = ErroreMiTE, .Result = Nothing}
                    Jobs(fallito.JobId) = fallito
                    Return fallito
                End If
                Dim doc As JObject = JObject.Parse(CStr(a(0)))
                Dim p As PreventivoCloud = Preventivo(commesse, CStr(doc("EstimateId")))
                Dim x As Commessa = commesse.Find(Function(y) y.Preventivi.Contains(p))
                Dim rep As New SummaryReport
                If CBool(doc("IsMiTECalculation")) Then
                    For Each e As WBSProgetto.Elemento In x.WBS.Values.WorkBreakdownElement.Values
                        rep.EstimateMeasurementSummary.Add(New SummaryReport.Riga With {.WorkBreakdownElement_MnemonicId = e.MnemonicId, .EstimateMeasurementSummary_NetAmount_1 = p.Totale(Function(m) m.WorkBreakdownElementId = e.WorkBreakdownElementId)})
                    Next
                End If
                rep.EstimateMeasurementSummary.Add(New SummaryReport.Riga With {.EstimateMeasurementSummary_NetAmount_1 = p.Totale()})
                Dim s As New JobState With {.JobId = Guid.NewGuid.ToString, .Completed = True, .ProgressPercentage = 100, .Description = "Completato"}
                s.Result.risultati = JsonConvert.SerializeObject(New List(Of SummaryReport) From {rep})
                Jobs(s.JobId) = s
                Return s
        End Select
        Throw New NotSupportedException(op)
    End Function

    Private Function Commessa(ByVal commesse As List(Of Commessa), ByVal projectId As String) As Commessa
        Dim x As Commessa = commesse.Find(Function(y) y.Progetto.ProjectId = projectId)
        If x Is Nothing Then Throw New KeyNotFoundException("Progetto non trovato")
        Return x
    End Function

    Private Function Preventivo(ByVal commesse As List(Of Commessa), ByVal estimateId As String) As PreventivoCloud
        For Each x As Commessa In commesse
            Dim p As PreventivoCloud = x.Preventivi.Find(Function(y) y.Preventivo.EstimateId = estimateId)
            If p IsNot Nothing Then Return p
        Next
        Throw New KeyNotFoundException("Preventivo non trovato")
    End Function

    ''' <summary>A job writes the estimate Options names: what its author wrote before is replaced by its measurements.</summary>
    Private Sub Scrivi(ByVal utente As Utente, ByVal job As Job)
        Dim o As Options = job.Options
        If String.IsNullOrEmpty(o.ProjectId) OrElse String.IsNullOrEmpty(o.EstimateId) Then Throw New ArgumentException("Progetto o preventivo mancante")
        Dim x As Commessa = Progetti.Find(Function(y) y.Azienda = utente.Azienda AndAlso String.Equals(y.Progetto.MnemonicId, o.ProjectId, StringComparison.OrdinalIgnoreCase))
        If x Is Nothing Then
            x = New Commessa(utente.Azienda, o.ProjectId, o.ProjectDescription)
            Progetti.Add(x)
        End If
        Dim p As PreventivoCloud = x.Preventivi.Find(Function(y) y.Preventivo.MnemonicId = o.EstimateId)
        If p Is Nothing Then
            p = New PreventivoCloud With {.Preventivo = New Estimate With {.id = x.Preventivi.Count + 1, .EstimateId = Guid.NewGuid.ToString, .ProjectId = x.Progetto.ProjectId, .MnemonicId = o.EstimateId}}
            x.Preventivi.Add(p)
        End If
        p.Preventivo.Description = o.EstimateDescription
        p.Bonus = job.Bonus
        Dim c As EstimatesProductJSON = p.Contenuto
        c.MisurePreventivo.RemoveAll(Function(m) m.SenderTypeId = o.Author)
        Dim n As Integer = c.MisurePreventivo.Select(Function(m) CInt(Val(m.MnemonicId))).DefaultIfEmpty(0).Max()
        For Each m As Measurement In If(job.Measurements, New Measurement() {})
            n += 1
            Dim mis As New EstimatesProductJSON.Misura With {.EstimateMeasurementId = Guid.NewGuid.ToString, .MnemonicId = n.ToString, .VatPerc = m.VatPerc, .SenderTypeId = o.Author,
                .ProductId = ProdottoPreventivo(c, m.CatalogId, m.ProductId).ProjectProductId, .Measures = m.Measures.ToList}
            For Each s As Measure In m.Measures
                mis.MeasuresQuantity += If(s.Operation = "-", -1, 1) * Fattore(s.SimilarPart) * Fattore(s.Depth) * Fattore(s.Length) * Fattore(s.Height)
            Next
            If Not String.IsNullOrEmpty(m.WorkBreakdownElementId) Then mis.WorkBreakdownElementId = x.ElementoWBS(m.WorkBreakdownElementId, m.WorkBreakdownElementDescription).WorkBreakdownElementId
            If m.CustomProperties IsNot Nothing Then
                For Each g As KeyValuePair(Of String, CustomProperty) In {New KeyValuePair(Of String, CustomProperty)("LOTTO", m.CustomProperties.LOTTO), New KeyValuePair(Of String, CustomProperty)("OPERA", m.CustomProperties.OPERA), New KeyValuePair(Of String, CustomProperty)("MAPPALE", m.CustomProperties.MAPPALE)}
                    If g.Value Is Nothing OrElse String.IsNullOrEmpty(g.Value.MnemonicId) Then Continue For
                    Dim v As CustomProperty = x.Voce(g.Key, g.Value.MnemonicId, g.Value.Description)
                    mis.CustomProperties.Values.Add(v.id)
                    If Not c.Raggruppatori.Contains(v) Then c.Raggruppatori.Add(v)
                Next
            End If
            c.MisurePreventivo.Add(mis)
        Next
    End Sub

    ''' <summary>A factor of a measure, written the Italian way; an empty one counts 1.</summary>
    Private Function Fattore(ByVal s As String) As Double
        If String.IsNullOrWhiteSpace(s) Then Return 1
        Return Double.Parse(s, itIT)
    End Function

    ''' <summary>The estimate's product for that item of that price list, with its price and unit, added when missing.</summary>
    Private Function ProdottoPreventivo(ByVal c As EstimatesProductJSON, ByVal listino As String, ByVal codice As String) As EstimatesProductJSON.Prodotto
        Dim p As EstimatesProductJSON.Prodotto = c.ProdottiPreventivo.Find(Function(x) String.Equals(x.CatalogMnemonicIdRef, listino, StringComparison.OrdinalIgnoreCase) AndAlso x.MnemonicId = codice)
        If p IsNot Nothing Then Return p
        Dim cat As Catalogo = Listini.Find(Function(x) String.Equals(x.Codice, listino, StringComparison.OrdinalIgnoreCase))
        Dim v As Prodotto = If(cat Is Nothing, Nothing, Voci(cat.ID).Find(Function(x) x.Codice = codice))
        If v Is Nothing Then v = New Prodotto With {.Codice = codice, .Prezzo = "0", .UnitàMisura = ""}
        Dim u As EstimatesProductJSON.Unita = c.UMProdottiPreventivo.Find(Function(x) x.Description = v.UnitàMisura)
        If u Is Nothing Then
            u = New EstimatesProductJSON.Unita With {.ProjectUnitId = Guid.NewGuid.ToString, .Description = v.UnitàMisura}
            c.UMProdottiPreventivo.Add(u)
        End If
        Dim pr As New EstimatesProductJSON.Prezzo With {.ProjectProductPriceId = Guid.NewGuid.ToString, .Price = Double.Parse(v.Prezzo, itIT)}
        c.PrezziProdottiPreventivo.Add(pr)
        p = New EstimatesProductJSON.Prodotto With {.ProjectProductId = Guid.NewGuid.ToString, .MnemonicId = codice, .CompleteDescription = If(v.DescrizioneCompleta, v.Descrizione),
            .CatalogMnemonicIdRef = If(cat Is Nothing, Nothing, cat.Codice), .UnitId = u.ProjectUnitId, .ProjectCatalogPriceId = pr.ProjectProductPriceId}
        c.ProdottiPreventivo.Add(p)
        Return p
    End Function

    Sub Main(ByVal args As String())
        Dim prefisso As String = If(args.Length > 0, args(0), "http://127.0.0.1:8735/cpm/")
        Avvia(prefisso)
        Console.WriteLine("Cloud STR (stand-in) su " & prefisso)
        Dim riga As String = Console.ReadLine()
        While riga IsNot Nothing
            Dim a As String() = riga.Split(New Char() {" "c}, 4)
            Try
                If a.Length = 4 AndAlso a(0) = "utente" Then
                    SyncLock Utenti
                        Utenti.Add(New Utente With {.Licenza = CInt(a(1)), .Username = a(2), .Password = a(3)})
                    End SyncLock
                ElseIf a.Length >= 2 AndAlso a(0) = "listino" Then
                    Dim j As JObject = JObject.Parse(IO.File.ReadAllText(riga.Substring(8)))
                    AggiungiListino(j("Catalogo").ToObject(Of Catalogo)(), j("Voci").ToObject(Of Prodotti)())
                ElseIf a(0) = "mite" Then
                    ErroreMiTE = If(a.Length >= 2, riga.Substring(5), Nothing)
                End If
            Catch ex As Exception
                Console.WriteLine(ex.Message)
            End Try
            riga = Console.ReadLine()
        End While
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub
End Module
