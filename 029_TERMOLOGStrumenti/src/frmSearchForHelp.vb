' Shows the web page at Indirizzo in an embedded WebView2 control, but only when an address is set
' and Programma.ConnessoInternet reports a connection. The constructor starts creating the
' WebView2 environment asynchronously, with proxy arguments and the user's local application data
' folder. It skips this when running inside devenv.exe. Navigation is attempted both from Shown
' and from CoreWebView2InitializationCompleted, since either can come first. Escape closes the
' form.
Imports Microsoft.Web.WebView2.Core

Public Class frmSearchForHelp

  Private pIndirizzo As String
  Private pNavigabile As Boolean

  Public Property Indirizzo As String
    Get
      Return pIndirizzo
    End Get
    Set(value As String)
      pIndirizzo = value
    End Set
  End Property

  Private Sub frmSearchForHelp_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
    If e.KeyCode = Keys.Escape Then Me.Close()
  End Sub

  Private Sub frmSearchForHelp_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    On Error Resume Next
    Dim pConnesso As Boolean
    If Not pIndirizzo = "" Then
      pConnesso = Programma.ConnessoInternet(False, "")
    Else
      pConnesso = False
    End If
    ' The result is kept in a field so that naviga, also called when WebView2 finishes
    ' initializing, knows whether navigating is allowed.
    pNavigabile = pConnesso

    If (pConnesso) Then
      Me.Cursor = Cursors.WaitCursor
      naviga()
    End If
  End Sub

  Private Sub naviga()
    ' If Shown fires before CoreWebView2 exists, this guard skips the call and the later
    ' initialization event navigates instead.
    If pNavigabile AndAlso Not (IsNothing(WebView21)) AndAlso Not (IsNothing(WebView21.CoreWebView2)) Then
      WebView21.CoreWebView2.Navigate(pIndirizzo)
      Panel1.Visible = False
      Application.DoEvents()
      ' The wait cursor set in Shown is cleared only here, so it stays on until a navigation is
      ' actually issued.
      Me.Cursor = Cursors.Arrow
    End If
  End Sub

  Public Sub New()

    ' Chiamata richiesta da Progettazione Windows Form.
    InitializeComponent()

    ' Aggiungere le inizializzazioni dopo la chiamata a InitializeComponent().
    If Application.ExecutablePath.IndexOf("devenv.exe", StringComparison.OrdinalIgnoreCase) > -1 Then
      'Esecuzione da studio, gestire questo caso
      Exit Sub
    End If
    'Create WebView2 Environment
    Dim webView2EnvironmentOptions As New CoreWebView2EnvironmentOptions(Nothing, Nothing, Nothing, False)
    webView2EnvironmentOptions.AdditionalBrowserArguments = Abilitazione.Cloud_GetProxy_WV2()
    'Cartella in cui saranno memorizzati i metodi di autenticazione
    Dim userFolder = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData)
    'Nella cartella dati dell'utente vado a memorizzare gli elementi dei parametri da trattare per l'autenticazione, password, cookies...
    CreaAmbienteWebView2(webView2EnvironmentOptions, userFolder)
  End Sub

  Private Async Sub CreaAmbienteWebView2(webView2EnvironmentOptions As CoreWebView2EnvironmentOptions, userFolder As String)
    Try
      ' Any failure is swallowed, leaving CoreWebView2 as Nothing, so naviga never navigates.
      Dim webView2Environment As CoreWebView2Environment = Await CoreWebView2Environment.CreateAsync(Nothing, userFolder, webView2EnvironmentOptions)
      WebView21.EnsureCoreWebView2Async(webView2Environment)
    Catch
    End Try
  End Sub

  Private Sub WebView1_IsLoadingChanged(sender As Object, e As EventArgs)
    ProgressBar1.Refresh()
  End Sub

  Private Sub WebView21_CoreWebView2InitializationCompleted(sender As Object, e As CoreWebView2InitializationCompletedEventArgs) Handles WebView21.CoreWebView2InitializationCompleted
    naviga()
  End Sub
End Class
