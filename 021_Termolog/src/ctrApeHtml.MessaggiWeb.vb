' Handles the messages posted by the page hosted in the WebView2 control of ctrApeHtml. Each
' message is JSON that is deserialized into messaggioWeb, where azione picks the kind of request
' and valore carries its argument. Click messages move through the form pages or start an export:
' page data is read with leggiJson first, and an export is checked with valida before
' chiudiEEsporta is raised. Redirect messages jump to a numbered page in the page list that
' matches qualeModello, load it with LoadURL under baseURL and store its index in paginaCorrente;
' redirectValida does the same after setting richiediValidazione. archivioAnagrafiche passes a
' numeric value on through the mostraAnagrafica event.
Imports System.CodeDom
Imports LibraryEvidenzia
Imports System.Security.Policy
Imports System.Windows.Forms.Design
Imports Microsoft.Web.WebView2.WinForms
Imports System.Net.NetworkInformation
Imports System.Linq.Expressions
Imports Syncfusion.XlsIO
Imports System.IO.Compression
Imports Newtonsoft.Json.Linq
Imports Microsoft.Web.WebView2.Core
Imports System.Runtime.CompilerServices
Imports System.Security
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Elementi
Imports Newtonsoft.Json

Partial Public Class ctrApeHtml
    Inherits UserControl

    ''' <summary>
    ''' Async Sub because it is an event handler that must await leggiJson and valida. WebView2 gets
    ''' control back at the first Await, so it does not wait for the handler to finish, and no
    ''' caller receives its exceptions.
    ''' </summary>
    Private Async Sub WebView21_WebMessageReceivedAsync(sender As Object, e As Microsoft.Web.WebView2.Core.CoreWebView2WebMessageReceivedEventArgs) Handles WebView21.WebMessageReceived
        ' WebMessageAsJson gives the posted payload as JSON text, so the page must post an object
        ' with azione and valore fields. Malformed JSON makes JsonConvert throw here. A literal
        ' null gives Nothing, which fails on the next line before any branch runs.
        Dim messaggio As messaggioWeb = JsonConvert.DeserializeObject(Of messaggioWeb)(e.WebMessageAsJson)

        ' There is no Case Else, so an unknown azione matches no case and the message is silently
        ' ignored.
        Select Case messaggio.azione
            Case "click"
                Select Case messaggio.valore
                    Case "next"
                        ' leggo gli ultimi dati inseriti
                        Await leggiJson()

                        ' Carico il prossimo form
                        paginaSuccessiva()
                    ' Same order as next: the values on the current page are read before it is
                    ' left.
                    Case "prev"
                        Await leggiJson()
                        paginaPrecedente()
                    ' Export path: read the page, validate without the True flag, then export or
                    ' run validation again.
                    Case "esporta"
                        Await leggiJson()
                        ' Only elements 0 and 1 of the returned array are used. err(0) blocks the
                        ' export on its own, while err(1) can be overridden by the two ignore
                        ' options.
                        Dim err() As Boolean = Await valida(False)

                        ' Example: err = {False, True} with ignoraBloccanti True and
                        ' ignoraAnagrafiche False gives True AndAlso (False OrElse False), which
                        ' is False, so the Else branch runs. With both options True, the same err
                        ' exports. Any err(0) = True blocks whatever the options are.
                        If err(0) = False AndAlso ((istanzaAPE.opzioni.ignoraBloccanti AndAlso istanzaAPE.opzioni.ignoraAnagrafiche) OrElse err(1) = False) Then
                            ' leggiJson runs a second time here, after validation and right before
                            ' the export event.
                            Await leggiJson()
                            ' The True argument is what tells this branch apart from esportaPDF,
                            ' which raises the same event with False.
                            RaiseEvent chiudiEEsporta(True)
                        Else
                            ' On failure no export event is raised. valida is awaited again with
                            ' True, and its result is discarded.
                            Await Me.valida(True)
                        End If
                    ' Identical to esporta in its reading and validation steps; only the argument
                    ' passed to chiudiEEsporta differs.
                    Case "esportaPDF"
                        Await leggiJson()
                        Dim err() As Boolean = Await valida(False)

                        If err(0) = False AndAlso ((istanzaAPE.opzioni.ignoraBloccanti AndAlso istanzaAPE.opzioni.ignoraAnagrafiche) OrElse err(1) = False) Then
                            Await leggiJson()
                            RaiseEvent chiudiEEsporta(False)
                        Else
                            Await Me.valida(True)
                        End If
                End Select
            ' Direct jump to page number valore. Unlike next, prev and the export cases, no
            ' leggiJson call comes before the new page is loaded.
            Case "redirect"
                ' qualeModello picks the page list. A model not listed here, or a valore outside
                ' the numbers handled for it, loads nothing and leaves paginaCorrente unchanged.
                Select Case qualeModello
                    Case E_QUALEMODELLO.APE
                        Select Case messaggio.valore
                            ' Page number n maps to array index n - 1. For example, "3" loads
                            ' pagineAPE(2) and sets paginaCorrente to 2, so the stored index
                            ' always matches the page just requested.
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(4)))
                                paginaCorrente = 4
                            Case "6"
                                ' Page 6 depends on the region of ClGlobal.prog.istanzaComune. For
                                ' Trentino_Alto_Adige it loads index 6, so index 5 is passed over.
                                ' Elsewhere index 5 is used, and index 6 is never reached from
                                ' this branch.
                                If ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.Trentino_Alto_Adige Then
                                    LoadURL(IO.Path.Combine(baseURL, pagineAPE(6)))
                                    paginaCorrente = 6
                                Else
                                    LoadURL(IO.Path.Combine(baseURL, pagineAPE(5)))
                                    paginaCorrente = 5
                                End If
                        End Select
                    ' The Trento models accept numbers 1 to 5 only, which map to indexes 0 to 4.
                    ' There is no regional case here.
                    Case E_QUALEMODELLO.APE_TRENTO
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(4)))
                                paginaCorrente = 4
                        End Select
                    ' Same mapping as APE_TRENTO, but it reads from the pagineAPE_TRENTO_NR list.
                    Case E_QUALEMODELLO.APE_TRENTO_NR
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(4)))
                                paginaCorrente = 4
                        End Select
                    ' AQE handles three page numbers, which map to indexes 0 to 2.
                    Case E_QUALEMODELLO.AQE
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(2)))
                                paginaCorrente = 2
                        End Select
                    ' AQE_ER handles four page numbers, which map to indexes 0 to 3.
                    Case E_QUALEMODELLO.AQE_ER
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(3)))
                                paginaCorrente = 3
                        End Select
                End Select
            ' This repeats the redirect mapping case for case. The only difference is the flag set
            ' first.
            Case "redirectValida"
                ' The flag is set before the model and page number are checked, so it stays True
                ' even when valore matches no page and nothing is loaded.
                richiediValidazione = True

                ' Same page lists and index rules as the redirect case above. A change to one
                ' mapping has to be copied to the other to keep both in step.
                Select Case qualeModello
                    Case E_QUALEMODELLO.APE
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE(4)))
                                paginaCorrente = 4
                            Case "6"
                                If ClGlobal.prog.istanzaComune.IDRegione = Archivi.Elementi.Comune.E_ID_REGIONE.Trentino_Alto_Adige Then
                                    LoadURL(IO.Path.Combine(baseURL, pagineAPE(6)))
                                    paginaCorrente = 6
                                Else
                                    LoadURL(IO.Path.Combine(baseURL, pagineAPE(5)))
                                    paginaCorrente = 5
                                End If
                        End Select
                    Case E_QUALEMODELLO.APE_TRENTO
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO(4)))
                                paginaCorrente = 4
                        End Select
                    Case E_QUALEMODELLO.APE_TRENTO_NR
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(3)))
                                paginaCorrente = 3
                            Case "5"
                                LoadURL(IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(4)))
                                paginaCorrente = 4
                        End Select
                    Case E_QUALEMODELLO.AQE
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE(2)))
                                paginaCorrente = 2
                        End Select
                    Case E_QUALEMODELLO.AQE_ER
                        Select Case messaggio.valore
                            Case "1"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(0)))
                                paginaCorrente = 0
                            Case "2"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(1)))
                                paginaCorrente = 1
                            Case "3"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(2)))
                                paginaCorrente = 2
                            Case "4"
                                LoadURL(IO.Path.Combine(baseURL, pagineAQE_ER(3)))
                                paginaCorrente = 3
                        End Select
                End Select

            ' Passes a number sent by the page on to whoever handles mostraAnagrafica. No page is
            ' loaded, and paginaCorrente is not touched.
            Case "archivioAnagrafiche"
                Dim chiudi As Boolean = False
                ' CInt throws if valore is not numeric text. chiudi starts False and is not read
                ' after the event anywhere in this handler.
                RaiseEvent mostraAnagrafica(CInt(messaggio.valore), chiudi)

        End Select

    End Sub
End Class
