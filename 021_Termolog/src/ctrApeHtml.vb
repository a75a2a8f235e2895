' Shows a sequence of local HTML pages in a docked WebView2 browser and sends the `istanzaAPE`
' object to the loaded page as JSON. `initwv2` creates the browser environment. URLs requested
' before the browser core exists are queued, and the initialization handler loads only the most
' recent one. `new_load` sets the page index, the model and the instance, then calls `mostra`.
' `mostra` maps `paginaCorrente` to a file in the model's array and passes it to `LoadURL`, while
' `paginaSuccessiva` and `paginaPrecedente` move the index within bounds that depend on the model
' and the region.
Imports System.IO
Imports System.Threading.Tasks
Imports Microsoft.Web.WebView2.Core
Imports Microsoft.Web.WebView2.WinForms
Imports Newtonsoft.Json
Imports TERMOLOG.ArchiviUI
Imports TERMOLOG.Archivi
Imports TERMOLOG.Archivi.Edificio
Imports TERMOLOG.Archivi.Elementi
Imports TERMOLOG.IG.clAnagrafica
Imports TERMOLOG.Strumenti

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ctrApeHtml
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Calling the base in Finally makes the control's own disposal run even if disposing
            ' the designer components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mai con l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.WebView21 = New Microsoft.Web.WebView2.WinForms.WebView2()
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'WebView21
        '
        Me.WebView21.BackColor = System.Drawing.Color.Gray
        Me.WebView21.CreationProperties = Nothing
        Me.WebView21.DefaultBackgroundColor = System.Drawing.Color.White
        Me.WebView21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebView21.Location = New System.Drawing.Point(0, 0)
        Me.WebView21.Name = "WebView21"
        Me.WebView21.Size = New System.Drawing.Size(927, 655)
        Me.WebView21.TabIndex = 1
        Me.WebView21.ZoomFactor = 1.0R
        '
        'ctrApeHtml
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.WebView21)
        Me.Name = "ctrApeHtml"
        Me.Size = New System.Drawing.Size(927, 655)
        CType(Me.WebView21, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Handles clause on the initialization-completed handler can attach
    ''' to it.
    ''' </summary>
    Friend WithEvents WebView21 As Microsoft.Web.WebView2.WinForms.WebView2

    Private Const PAGE_EMPTY As String = "about:empty"
    ''' <summary>
    ''' Used by `LoadURL` in place of an empty or whitespace-only URL.
    ''' </summary>
    Private Const PAGE_BLANK As String = "about:blank"
    ''' <summary>
    ''' Set to True only at the end of the initialization handler, after any queued URL has been
    ''' passed on.
    ''' </summary>
    Private Loaded As Boolean
    ''' <summary>
    ''' Set to True whenever `LoadURL` stops an in-progress navigation to make room for a queued
    ''' URL.
    ''' </summary>
    Private IsStopping As Boolean
    ''' <summary>
    ''' Created in the constructor only outside design mode. It collects URLs requested before the
    ''' browser core exists or while a load is in progress.
    ''' </summary>
    Private UrlQueued As List(Of String)
    ''' <summary>
    ''' When True, `LoadURL` queues the new URL and stops the current navigation instead of
    ''' navigating directly.
    ''' </summary>
    Private isLoading As Boolean
    Private lastURILoaded As String
    ''' <summary>
    ''' Page file names are joined to this folder with `Path.Combine`, so every URL passed to
    ''' `LoadURL` is a file-system path.
    ''' </summary>
    Private baseURL As String = System.IO.Path.Combine(Programma.Folder_PagineHtml, "apehtml")
    Private richiediValidazione As Boolean
    Public occupato As Boolean
    ''' <summary>
    ''' Indexed by `paginaCorrente`. For `Emilia_Romagna`, index 5 is skipped in both directions and
    ''' 6 is the last page; for other regions navigation stops at 5.
    ''' </summary>
    Private pagineAPE As String() = New String() {"APE_1.html", "APE_2.html", "APE_3.html", "APE_4.html", "APE_ANAG.html", "APE_EXTRA.html", "APE_EXTRA_SACE.html"}
    Private pagineAPE_TRENTO As String() = New String() {"APE_TRENTO_1.html", "APE_TRENTO_2.html", "APE_TRENTO_3.html", "APE_TRENTO_4.html", "APE_TRENTO_5.html", "APE_TRENTO_EXTRA.html"}
    ''' <summary>
    ''' For this array and the others below, the navigation methods use `Count - 1` as the last
    ''' reachable index.
    ''' </summary>
    Private pagineAPE_TRENTO_NR As String() = New String() {"APE_TRENTO_NR_1.html", "APE_TRENTO_NR_2.html", "APE_TRENTO_NR_3.html", "APE_TRENTO_NR_4.html", "APE_TRENTO_NR_5.html", "APE_TRENTO_NR_EXTRA.html"}
    Private pagineAQE As String() = New String() {"AQE_NAZ_1.htm", "AQE_NAZ_2.htm", "AQE_NAZ_3.htm"}
    Private pagineAQE_ER As String() = New String() {"AQE_ER_1.htm", "AQE_ER_2.htm", "AQE_ER_3.htm", "AQE_ER_4.htm"}
    Private qualeModello As E_QUALEMODELLO = E_QUALEMODELLO.APE
    Private paginaCorrente As Integer = 0
    Private disps As clCollezioneDispersioni_11300
    Public GUID As String
    ''' <summary>
    ''' Replaced by `new_load` and serialized as a whole by `inviaJson`.
    ''' </summary>
    Public istanzaAPE As New clApeHtml
    Private collezioneAnag As Archivi.Elementi.clCollezione_Anagrafica

    Public Event chiudiEEsporta As chiudiEEsportaEventHandler
    Public Event mostraAnagrafica As mostraAnagraficaEventHandler

    ''' <summary>
    ''' No range check is done here. A page index outside the cases handled by `mostra` for the
    ''' chosen model loads nothing.
    ''' </summary>
    Public Sub new_load(pagina As Integer, qualeModello As E_QUALEMODELLO, istanzaAPE As clApeHtml)
        paginaCorrente = pagina
        Me.qualeModello = qualeModello
        Me.istanzaAPE = istanzaAPE
        Call mostra()
    End Sub

    ''' <summary>
    ''' On Error Resume Next makes any failure in this routine skip silently to the next statement
    ''' instead of reaching the caller.
    ''' </summary>
    Private Sub LoadURL(ByVal url As String)
        On Error Resume Next

        If url.Trim = "" Then
            url = PAGE_BLANK
        End If


        ' Three outcomes. If the core is ready and busy, the URL is queued and the current
        ' navigation is stopped. If it is ready and idle, it navigates and records the URL in
        ' `lastURILoaded`. If it is not ready, the URL is only queued.
        If IsReady Then
            If isLoading Then

                UrlQueued.Add(url)

                IsStopping = True
                WebView21.CoreWebView2.Stop()

            Else
                If WebView21 IsNot Nothing AndAlso WebView21.CoreWebView2 IsNot Nothing Then
                    lastURILoaded = url
                    WebView21.CoreWebView2.Navigate(url)
                End If
            End If
        Else
            UrlQueued.Add(url)
        End If

    End Sub

    ''' <summary>
    ''' True once `EnsureCoreWebView2Async` has produced a `CoreWebView2` instance. Until then,
    ''' `LoadURL` only queues.
    ''' </summary>
    Public ReadOnly Property IsReady As Boolean
        Get
            Return WebView21 IsNot Nothing AndAlso WebView21.CoreWebView2 IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' A failed initialization is written to debug output and the log. Any exception in the rest of
    ''' the handler is caught and only written to debug output.
    ''' </summary>
    Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
        Try

            If Not e.IsSuccess Then
                Debug.WriteLine(e.InitializationException.Message)
                LogWriter.Log.WriteMessage("Errore di inizializzazione webview2: " & e.InitializationException.Message, TraceEventType.Error)
            End If

            WebView21.CoreWebView2.Settings.AreDefaultContextMenusEnabled = False

            'carica l'url iniziale
            If UrlQueued.Count > 0 Then
                ' Only the last requested URL is loaded and earlier ones are dropped. For example,
                ' a queue of A, B, C navigates to C.
                Dim url As String = UrlQueued(UrlQueued.Count - 1)

                ' The queue is cleared before calling `LoadURL`, so the now-ready browser
                ' navigates directly and stale entries are not replayed later.
                UrlQueued.Clear()

                LoadURL(url)
            End If

            Loaded = True

        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Stops without reloading when already on the last page. For `APE` that is index 6 in
    ''' `Emilia_Romagna` and 5 elsewhere; the other models use their array's last index.
    ''' </summary>
    Private Sub paginaSuccessiva()

        Select Case qualeModello
            Case E_QUALEMODELLO.APE
                If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Emilia_Romagna Then
                    If paginaCorrente = 6 Then Exit Sub
                Else
                    If paginaCorrente = 5 Then Exit Sub
                End If

            Case E_QUALEMODELLO.APE_TRENTO
                If paginaCorrente = pagineAPE_TRENTO.Count - 1 Then Exit Sub

            Case E_QUALEMODELLO.APE_TRENTO_NR
                If paginaCorrente = pagineAPE_TRENTO_NR.Count - 1 Then Exit Sub

            Case E_QUALEMODELLO.AQE
                If paginaCorrente = pagineAQE.Count - 1 Then Exit Sub

            Case E_QUALEMODELLO.AQE_ER
                If paginaCorrente = pagineAQE_ER.Count - 1 Then Exit Sub
        End Select

        paginaCorrente += 1

        ' In `Emilia_Romagna` the `APE` page at index 5 is skipped. For example, moving on from 4
        ' gives 5, then 6, so `APE_EXTRA_SACE.html` is shown.
        If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Emilia_Romagna Then
            If qualeModello = E_QUALEMODELLO.APE Then
                If paginaCorrente = 5 Then
                    paginaCorrente += 1
                End If
            End If
        End If

        mostra()

    End Sub

    ''' <summary>
    ''' The mirror of `paginaSuccessiva`, stopping at index 0. In `Emilia_Romagna` with `APE`, going
    ''' back from 6 gives 5, then 4.
    ''' </summary>
    Private Sub paginaPrecedente()
        If paginaCorrente = 0 Then Exit Sub
        paginaCorrente -= 1
        If ClGlobal.prog.istanzaComune.IDRegione = Comune.E_ID_REGIONE.Emilia_Romagna Then
            If qualeModello = E_QUALEMODELLO.APE Then
                If paginaCorrente = 5 Then
                    paginaCorrente -= 1
                End If
            End If
        End If

        mostra()
    End Sub

    ''' <summary>
    ''' Each case loads the file at the same index in the model's array. An index with no matching
    ''' case leaves the current page unchanged.
    ''' </summary>
    Private Sub mostra()
        Select Case qualeModello
            Case E_QUALEMODELLO.APE
                Select Case paginaCorrente
                    Case 0
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(0)))
                    Case 1
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(1)))
                    Case 2
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(2)))
                    Case 3
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(3)))
                    Case 4
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(4)))
                    Case 5
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(5)))
                    Case 6
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE(6)))
                End Select
            Case E_QUALEMODELLO.APE_TRENTO
                Select Case paginaCorrente
                    Case 0
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(0)))
                    Case 1
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(1)))
                    Case 2
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(2)))
                    Case 3
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(3)))
                    Case 4
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(4)))
                    Case 5
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO(5)))
                End Select
            Case E_QUALEMODELLO.APE_TRENTO_NR
                Select Case paginaCorrente
                    Case 0
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(0)))
                    Case 1
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(1)))
                    Case 2
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(2)))
                    Case 3
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(3)))
                    Case 4
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(4)))
                    Case 5
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAPE_TRENTO_NR(5)))
                End Select
            Case E_QUALEMODELLO.AQE
                Select Case paginaCorrente
                    Case 0
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE(0)))
                    Case 1
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE(1)))
                    Case 2
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE(2)))
                End Select
            Case E_QUALEMODELLO.AQE_ER
                Select Case paginaCorrente
                    Case 0
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE_ER(0)))
                    Case 1
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE_ER(1)))
                    Case 2
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE_ER(2)))
                    Case 3
                        LoadURL(System.IO.Path.Combine(baseURL, pagineAQE_ER(3)))
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Returns True when the record is missing or fails a minimum check. Examples: no names, a
    ''' first name without a surname (or the reverse) with no company name, a company name without
    ''' an 11-character `piva` or studio address data, or no company name with a `cf` other than 16
    ''' characters or missing home address data. It also fails when `Impresa` is set with no company
    ''' name, or when `piva` holds non-digits. A filled name and surname with a 15-character `cf`
    ''' returns True.
    ''' </summary>
    Private Function controllaCampiMinimiAnagrafica(anag As clAnagrafica) As Boolean
        If Not IsNothing(anag) Then

            If (anag.Nome = "" AndAlso anag.Cognome = "" AndAlso anag.RagioneSociale = "") OrElse (anag.Nome <> "" AndAlso anag.Cognome = "" AndAlso anag.RagioneSociale = "") OrElse
            (anag.Nome = "" AndAlso anag.Cognome <> "" AndAlso anag.RagioneSociale = "") OrElse (anag.RagioneSociale <> "" AndAlso (anag.piva.Length <> 11 OrElse anag.indirizzo_studio = "" OrElse anag.CivicoStudio = "" OrElse anag.cap_studio = "")) OrElse
            (anag.RagioneSociale = "" AndAlso (anag.cf.Length <> 16 OrElse anag.indirizzo_abitazione = "" OrElse anag.CivicoAbitazione = "" OrElse anag.cap_abitazione = "")) OrElse
            (anag.Impresa = True AndAlso anag.RagioneSociale = "") OrElse (anag.piva <> "" AndAlso Not ControlliStringhe.ContainsOnlyNumbers(anag.piva)) Then
                Return True
            End If

        Else
            Return True
        End If

        Return False
    End Function

    ''' <summary>
    ''' Returns False when the record is Nothing or when `Nome`, `Cognome` and `RagioneSociale` are
    ''' all null or empty. Any one of them filled gives True.
    ''' </summary>
    Private Function utenteVuoleCompilare(anag As clAnagrafica) As Boolean

        If IsNothing(anag) Then Return False

        If String.IsNullOrEmpty(anag.Nome) AndAlso String.IsNullOrEmpty(anag.Cognome) Then
            If String.IsNullOrEmpty(anag.RagioneSociale) Then
                ''non vuole compilare
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Counts the characters after the last occurrence. For "a.b.cd" and '.', `lastIndex` is 3 and
    ''' the length is 6, so the result is 6 - 4 = 2.
    ''' </summary>
    Public Shared Function CountCharsAfter(input As String, charToSearch As Char) As Integer
        Dim lastIndex = input.LastIndexOf(charToSearch)
        If lastIndex = -1 Then
            Return 0 ' carattere non trovato
        End If
        Return input.Length - (lastIndex + 1)
    End Function


    ''' <summary>
    ''' True only for the seven regions listed in the first Case; every other region gives False.
    ''' </summary>
    Private Function isEsteso() As Boolean
        Select Case ClGlobal.prog.istanzaComune.IDRegione
            Case Archivi.Elementi.Comune.E_ID_REGIONE.PIEMONTE, Archivi.Elementi.Comune.E_ID_REGIONE.Valle_D_Aosta, Archivi.Elementi.Comune.E_ID_REGIONE.LOMBARDIA, Archivi.Elementi.Comune.E_ID_REGIONE.Friuli_Venezia_Giulia, Archivi.Elementi.Comune.E_ID_REGIONE.LAZIO, Archivi.Elementi.Comune.E_ID_REGIONE.ABRUZZO, Archivi.Elementi.Comune.E_ID_REGIONE.MOLISE
                Return True
            Case Else
                Return False
        End Select


    End Function

    ''' <summary>
    ''' Holds an action name and a value, both as strings.
    ''' </summary>
    Private Class messaggioWeb
        Public azione As String
        Public valore As String
    End Class

    ''' <summary>
    ''' Outside design mode the queue is created, so `LoadURL` can add URLs before the browser is
    ''' initialized.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then
            Loaded = False
            IsStopping = False
            UrlQueued = New List(Of String)
        End If
    End Sub

    ''' <summary>
    ''' Exits immediately when running inside the Visual Studio process. Otherwise it uses the user
    ''' data folder from `ctrHOME_Stampa.dammiUDFWebWiew2`, or `LocalApplicationData` when
    ''' `Programma.isLogicalInterno(False)` is True.
    ''' </summary>
    Public Async Function initwv2() As Task
        If Application.ExecutablePath.IndexOf("devenv.exe", StringComparison.OrdinalIgnoreCase) > -1 Then Exit Function

        Dim udf As Object = ctrHOME_Stampa.dammiUDFWebWiew2()
        If Programma.isLogicalInterno(False) Then udf = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)

        Dim env As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, CStr(udf), Nothing)
        ' Completing this raises `CoreWebView2InitializationCompleted`, whose handler loads the
        ' last queued URL.
        Await WebView21.EnsureCoreWebView2Async(env)
    End Function

    ''' <summary>
    ''' The serialized object is inserted as a JavaScript object literal in a call to the page's
    ''' global `mostra` function, so the loaded page must define that function and the core must
    ''' already be initialized.
    ''' </summary>
    Public Async Function inviaJson() As Task
        Dim json As String = JsonConvert.SerializeObject(istanzaAPE)
        Dim risultato As String = Await WebView21.ExecuteScriptAsync(String.Format("mostra({0});", json))
    End Function

End Class
